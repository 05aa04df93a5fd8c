' Acts as Main's MDI parent handler behind iMDIParentHandler. It opens child forms and modal
' dialogs inside Main: it prompts for login when no user is set, maps the enterprise default right
' plus the user's rights to an access level, and makes forms read-only or refuses them. Around
' logout it records which MDI children were open and closes them, and after login it reopens up to
' five of them. It also builds reports and previews, and runs the interval-gated polls of outside
' services that background code calls. UseWindowState is written by each open method just before a
' form is shown and read by the shared Load handler, so those two steps must stay paired.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DevExpress.XtraReports.UI
Imports Torritix.AppConfig
Imports Torritix.Common.Bll
Imports Torritix.Common.Utility
Imports Torritix.Journal.Bll
Imports Torritix.Journal.WebServiceClient
Imports Torritix.PointOfSale.UI
Imports Torritix.PricingServices
Imports Torritix.Security.Authentication
Imports Torritix.Security.Authorization
Imports Torritix.AppConfig.Enums
Imports Torritix.Common.DevTypes
Imports Torritix.Security.UI
Imports Lanbetix.Sql.MergeAndRecover
Imports Torritix.Data
Imports Torritix.Communication.Zisson
Imports DevExpress.Utils
Imports Torritix.Communication.Gateway
Imports Torritix.Pricing
Imports DevExpress.XtraGrid.Columns
Imports Torritix.TaskManager
Imports Torritix.Communication.Oyatel
Imports DevExpress.XtraMap
Imports Torritix.YellowPages
Imports Torritix.PointOfSale.Export
Imports Torritix.PointOfSale.UI.Forms
Imports Torritix.PyramidionDiagnoses
Imports Torritix.Laboratory
Imports Torritix.PatientVisit
Imports Torritix.PatientBilling
Imports Torritix.LicencePricing
Imports Torritix.ImageDiagnostics
Imports Torritix.GovernmentalReporting
Imports Torritix.DHP
Imports System.Reflection
Imports Torritix.Imaging
Imports DevExpress.XtraPrinting.Preview
Imports Torritix.Security.UI.Forms
Imports Torritix.Referrals
Imports Torritix.PatientRecord
Imports Torritix.Customers
Imports Torritix.Economics
Imports Torritix.Reporter
Imports Torritix.PointOfSale.PaymentService
Imports Torritix.Security
Imports Torritix.Communication.Reminders
Imports Torritix.Data.EntityFramework



''' <summary>
''' One object is meant to live for the whole session. The constructor binds it to login and
''' smart-card events, and GetInstance hands out the first object that asked.
''' </summary>
Public Class MainHandler
    Implements iMDIParentHandler

    ''' <summary>
    ''' True only while RestoreFormsFromStateRepository runs. During that time
    ''' CheckUserAccessRightsToFormAndShowAccordingly reports FullAccess for a form it refused, so
    ''' callers skip the no-access message and the disposal, although the form is not shown.
    ''' </summary>
    Private m_IsRestoringFromStateRepository As Boolean

#Region "Properties"
    ''' <summary>
    ''' When set, LookForAgriaAnswersFromWs002 returns Nothing at once without polling or touching
    ''' its interval.
    ''' </summary>
    Public Property SuppressBackgroundThreadUpdates As Boolean Implements iMDIParentHandler.SuppressBackgroundThreadUpdates
    Private m_SimulatedDialogResult As DialogResult
    ''' <summary>
    ''' Stamped with the local time on every unsuppressed call of LookForAgriaAnswersFromWs002.
    ''' </summary>
    Private m_AgriaAnswersLastRun As Date = DateTime.Now
    ''' <summary>
    ''' Minutes that must pass since WsAskForInsuranceDataDate before the claim client is polled. It
    ''' starts at 2, grows by one after each poll that asks to continue, jumps to 21 when polling
    ''' may stop, and drops to 0 through ResetAgriaCheckInterval.
    ''' </summary>
    Private m_AgriaAnswerCheckIntervalInMinutes As Int32 = 2
#End Region

#Region "Handlers"

    ''' <summary>
    ''' Interface events for showing and hiding web-service activity; subscribers get the text to
    ''' display.
    ''' </summary>
    Public Event ShowWebServiceActivity(pText As String) Implements iMDIParentHandler.ShowWebServiceActivity
    Public Event HideWebServiceActivity(Sender As System.Object, e As System.EventArgs) Implements iMDIParentHandler.HideWebServiceActivity

#End Region

#Region "Variables"

    ''' <summary>
    ''' Win32 WaitMessage blocks the calling thread until a new message arrives in its queue.
    ''' </summary>
    Public Declare Function WaitMessage Lib "user32.dll" () As Boolean

#End Region

    ''' <summary>
    ''' With a zero interval the TimeSpan is zero, so the next LookForAgriaAnswersFromWs002 call
    ''' polls as long as the stored ask date is not in the future.
    ''' </summary>
    Public Sub ResetAgriaCheckInterval() Implements iMDIParentHandler.ResetAgriaCheckInterval
        m_AgriaAnswerCheckIntervalInMinutes = 0
    End Sub
#Region "Constructor"

    ''' <summary>
    ''' Each construction subscribes again to the shared login events, so create one handler and
    ''' reach it through GetInstance.
    ''' </summary>
    Public Sub New()
        AddHandler Authentication.Login.UserLoggedOut, AddressOf UserLoggedOut
        AddHandler Authentication.Login.UserSuccessfullyAuthenticated, AddressOf UserLoggedIn
        AddHandler Authentication.Login.ShowTheNewUserHisAccountForm, AddressOf ShowAccountForm
        ' This lambda is a new delegate, so RemoveHandler cannot detach it later. Smart-card
        ' logout saves settings like a normal logout, and smart-card login reuses the same
        ' UserLoggedIn path as password login.
        AddHandler SmartCardAccess.LogOutUser, Sub() LogOut(True)
        AddHandler SmartCardAccess.UserLoggedIn, AddressOf UserLoggedIn
    End Sub

#End Region

#Region "Shared methods"

#Region "Singleton"

    ''' <summary>
    ''' Shared by all objects of the class and set once by the first GetInstance caller; nothing
    ''' here clears it.
    ''' </summary>
    Private Shared m_Instance As MainHandler
    ''' <summary>
    ''' The first call makes this object the shared instance, and later calls return that same object.
    ''' </summary>
    Public Function GetInstance() As iMDIParentHandler Implements iMDIParentHandler.GetInstance

        If m_Instance Is Nothing Then
            m_Instance = Me
        End If

        Return m_Instance

    End Function

#End Region

#End Region

#Region "ShowMdiChild"

    ''' <summary>
    ''' Shared between the open methods and MDIChildForm_LoadHandler. For example, when the active
    ''' child is maximized the open method stores Maximized, restores that child to Normal, and the
    ''' new child's Load handler then maximizes the new form and passes Maximized to
    ''' ApplyUserSettings.
    ''' </summary>
    Private UseWindowState As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Check access rigths and open MDI child according to assigned access rights. Access control is checked according to
    ''' access type, which is the form name by default.
    ''' </summary>
    ''' <param name="pForm">Form to be opened in main</param>
    ''' <param name="pOwner">Window to own the form</param>
    ''' <param name="pAllowUserCustomization">True if layout changes ar to be saved</param>
    ''' <param name="pSkipAuthorization">True to skip control of user rights</param>
    ''' <returns>User access right ENUM valid for pForm</returns>
    ''' <remarks></remarks>
    Public Function CheckUserAccessRightsToFormAndShowAccordingly(ByVal pForm As Form, ByVal pOwner As IWin32Window, Optional ByVal pAllowUserCustomization As Boolean = True,
                                         Optional ByVal pSkipAuthorization As Boolean = False) As Authorization.FormAccessEnum

        ' The enterprise setting uses the configuration enum, so it is turned into the
        ' authorization enum used as the fallback right: ReadOnly becomes ViewOnly, and any
        ' unlisted value becomes NoDefault. GetFormAccessRights repeats the same mapping.
        Dim UseAccessRight As Authorization.FormAccessEnum = Nothing
        Select Case Settings.Enterprise.DefaultFormAccessRight
            Case AppConfig.Enums.FormAccessEnum.FullAccess
                UseAccessRight = Authorization.FormAccessEnum.FullAccess
            Case AppConfig.Enums.FormAccessEnum.ReadOnly
                UseAccessRight = Authorization.FormAccessEnum.ViewOnly
            Case AppConfig.Enums.FormAccessEnum.NoAccess
                UseAccessRight = Authorization.FormAccessEnum.NoAccess
            Case Else
                UseAccessRight = Authorization.FormAccessEnum.NoDefault
        End Select

        ' An empty group name asks for the form's own right only, with UseAccessRight as the
        ' fallback.
        Dim ResponseAccess As Authorization.FormAccessEnum = _
          Security.Authorization.GetUsersFormAccessRights(pForm, "", UseAccessRight)

        ' The lookup still runs; skipping only overrides its result.
        If pSkipAuthorization Then
            ResponseAccess = Authorization.FormAccessEnum.FullAccess
        End If

        ' Read-only state is cleared first and reapplied only for ViewOnly, so a form that was
        ' once opened view-only is not left locked when the right is now full.
        WriteProtection.ResetReadOnly(pForm)
        pForm.StartPosition = FormStartPosition.CenterScreen

        ' NoAccess and NoDefault both land in Case Else, where the form is neither shown nor
        ' closed here; the caller handles the refusal.
        Select Case ResponseAccess
            Case Authorization.FormAccessEnum.FullAccess
                ShowMdiChild(pForm, pOwner, pAllowUserCustomization)
            Case Authorization.FormAccessEnum.ViewOnly
                WriteProtection.MakeControlReadOnly(pForm)
                ShowMdiChild(pForm, pOwner, pAllowUserCustomization)
            Case Else
                ' During a restore a refused form is reported as FullAccess, so OpenMdiChildInMain
                ' returns it unshown instead of showing the message and disposing it.
                If Me.m_IsRestoringFromStateRepository Then
                    ResponseAccess = Authorization.FormAccessEnum.FullAccess
                Else
                    ResponseAccess = Authorization.FormAccessEnum.NoAccess
                End If
        End Select

        Return ResponseAccess

    End Function

    ''' <summary>
    ''' Returns False only when a BaseForm is still open with DialogResult Cancel or Abort after
    ''' Close, which the code treats as the form refusing to close; ShutdownOpenForms stops at the
    ''' first False. Any exception is swallowed and counts as a successful close.
    ''' </summary>
    Public Function ShutDownAndSaveForm(ByVal pForm As Form) As Boolean

        Try
            ' IPVForm forms get CloseForm only when they are BaseForms that do not just hide on
            ' close; hide-on-close forms skip this step and go straight to Close.
            If TypeOf pForm Is IPVForm Then
                If TypeOf pForm Is BaseForm Then
                    If CType(pForm, BaseForm).HideOnClose = False Then
                        CType(pForm, IPVForm).CloseForm()
                    End If
                End If
            End If

            If Not pForm Is Nothing Then
                If Not pForm.IsDisposed AndAlso Not pForm.Disposing Then
                    If TypeOf pForm Is BaseForm Then
                        pForm.Close()
                        ' The result is read after Close returns, so a form that cancelled its own
                        ' closing leaves the value that makes the caller stop.
                        If pForm.DialogResult = DialogResult.Cancel OrElse pForm.DialogResult = DialogResult.Abort Then
                            Return False
                        End If
                    End If
                End If
            End If

            If Not pForm Is Nothing Then
                If Not pForm.IsDisposed AndAlso Not pForm.Disposing Then
                    ' PrintPreviewFormEx is handled by this separate check, so previews are closed
                    ' even when the BaseForm branch did not apply to them.
                    If TypeOf pForm Is PrintPreviewFormEx Then
                        pForm.Close()
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Matching is by exact runtime type, so a subclass of pForm is not found.
    ''' </summary>
    Public Function GetOpenInstanceOfMdiChild(ByVal pForm As Type) As Form Implements iMDIParentHandler.GetOpenInstanceOfMdiChild
        Return FindOpenInstancesOfFormByType(pForm)
    End Function

    ''' <summary>
    ''' Always replaces an open instance with a new one built with Parameters as its only
    ''' constructor argument. Rights can be judged on the parent form instead of the new one.
    ''' Returns Nothing when login is cancelled or access is refused; the wait form and redraw are
    ''' handled in Finally even on those early returns.
    ''' </summary>
    Public Function OpenSingleInstance(ByVal pForm As Type, ByVal Parameters As Object, ByVal pParentForm As Form, Optional ByVal pGroupName As String = "", Optional pUseParentFormForAccessControl As Boolean = True, Optional pHideOnClose As Boolean = False, Optional pSuspendLayout As Boolean = False) As Form Implements iMDIParentHandler.OpenSingleInstance

        Dim UseAccessRight As Authorization.FormAccessEnum

        Dim oMain As Main = CType(Application.OpenForms("Main"), Main)

        Try
            My.Forms.Main.ShowWaitForm(My.Forms.Main)

            ' UserId 0 means no user is logged in. SingleAccount shows the plain login dialog,
            ' Failed shows it with account-client selection, and other responses go on. Only
            ' Cancel stops; Ignore from a nested Login call counts as success.
            If User.UserId = 0 Then
                Dim response = Authentication.Login.InitiateUserLogin(My.Forms.Main)

                Select Case response
                    Case Authentication.Login.AuthenticationResponse.SingleAccount
                        If Login() = Windows.Forms.DialogResult.Cancel Then Return Nothing
                    Case Authentication.Login.AuthenticationResponse.Failed
                        If Login(True) = Windows.Forms.DialogResult.Cancel Then Return Nothing
                    Case Else

                End Select
            End If

            ' This captured state is overwritten before Show, when the active child is checked for
            ' Maximized.
            If oMain.ActiveMdiChild IsNot Nothing Then
                UseWindowState = oMain.ActiveMdiChild.WindowState
            Else
                UseWindowState = FormWindowState.Normal
            End If

            Dim pResponseForm As Form = Me.FindOpenInstancesOfFormByType(pForm)

            If pResponseForm IsNot Nothing Then
                ' DoEvents lets the old instance's pending close messages run before the
                ' replacement is created, so two instances of the type are not open at once.
                CType(pResponseForm, BaseForm).InvokeClose()
                pResponseForm = Nothing
                Application.DoEvents()
            End If

            ' The one-element array makes Activator pick the constructor whose single parameter
            ' matches the runtime type of Parameters; for example, an Integer selects a
            ' constructor taking an Integer. Nothing selects the parameterless constructor
            ' instead.
            Dim aParams(0) As Object
            aParams(0) = New Object
            aParams(0) = Parameters

            If Parameters IsNot Nothing Then
                pResponseForm = Activator.CreateInstance(pForm, aParams)
            Else
                pResponseForm = Activator.CreateInstance(pForm)
            End If

            ' HideOnClose is cleared before the access check; pHideOnClose is applied only after
            ' access is granted.
            If TypeOf pResponseForm Is BaseForm Then
                CType(pResponseForm, BaseForm).HideOnClose = False
            End If

            ' GetFormAccessRights also sets read-only state on the form it checks. When the parent
            ' is used, the parent's controls are reset or locked and the new form's are left
            ' alone.
            If pUseParentFormForAccessControl AndAlso pParentForm IsNot Nothing Then
                UseAccessRight = GetFormAccessRights(pParentForm, pGroupName)
            Else
                UseAccessRight = GetFormAccessRights(pResponseForm, pGroupName)
            End If


            ' NoDefault counts as refusal here, as in every open path except the dialog methods.
            If UseAccessRight = Authorization.FormAccessEnum.NoAccess OrElse UseAccessRight = Authorization.FormAccessEnum.NoDefault Then
                Dim msg As String = Torritix.Common.Resources.StringsRes.UserNoAccess
                DevExpress.XtraEditors.XtraMessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If TypeOf pResponseForm Is BaseForm Then
                    If CType(pResponseForm, BaseForm).HideOnClose Then
                        CType(pResponseForm, BaseForm).OverrideHideOnClose = True
                    End If
                End If
                ' Close needs a window handle; forms never shown go straight to Dispose.
                If pResponseForm.IsHandleCreated Then pResponseForm.Close()
                If pResponseForm IsNot Nothing AndAlso Not pResponseForm.IsDisposed Then pResponseForm.Dispose()
                Return Nothing
            End If

            If pHideOnClose Then
                If TypeOf pResponseForm Is BaseForm Then
                    CType(pResponseForm, BaseForm).HideOnClose = True
                End If
            End If

            pResponseForm.MdiParent = My.Forms.Main

            ' IsLoadingDataDoNotRefresh makes the Load handler leave layout suspended, so the
            ' caller must call ResumeLayout itself, as RestoreFormsFromStateRepository does.
            If pSuspendLayout Then
                If TypeOf pResponseForm Is BaseForm Then
                    CType(pResponseForm, BaseForm).IsLoadingDataDoNotRefresh = True
                End If
            End If

            ' A maximized active child is set back to Normal before the new form appears. The
            ' Maximized value carried in UseWindowState then maximizes the new form in its Load
            ' handler.
            If oMain.ActiveMdiChild IsNot Nothing AndAlso oMain.ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                UseWindowState = oMain.ActiveMdiChild.WindowState
                oMain.ActiveMdiChild.WindowState = FormWindowState.Normal
            Else
                UseWindowState = FormWindowState.Normal
            End If

            ' Removing before adding keeps exactly one subscription when the same form passes
            ' through here more than once.
            RemoveHandler pResponseForm.Load, AddressOf MDIChildForm_LoadHandler
            AddHandler pResponseForm.Load, AddressOf MDIChildForm_LoadHandler
            RemoveHandler pResponseForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
            AddHandler pResponseForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
            Utility.FormExtensions.SetMaxSizeInMdiParent(pResponseForm)
            pResponseForm.StartPosition = FormStartPosition.CenterScreen
            pResponseForm.Show()
            CType(Application.OpenForms("Main"), Main).ActivateMdiChild(pResponseForm)
            Return pResponseForm
        Finally
            ' BeginInvoke queues the redraw to run after control returns to Main's message loop,
            ' after the new form has been shown.
            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf RedrawMain))
            My.Forms.Main.HideWaitForm()
        End Try

    End Function

    ''' <summary>
    ''' Unlike the overload with parameters, this one reuses an open instance that is an MDI child
    ''' of Main, unless ForceNewInstance is set. Reused forms skip the access check and handler
    ''' wiring. Returns Nothing when Main is not open, login is cancelled or access is refused.
    ''' </summary>
    Public Function OpenSingleInstance(ByVal pForm As Type, Optional ByVal pGroupName As String = "", Optional ByVal HideOnClose As Boolean = False,
                                       Optional ByVal ForceNewInstance As Boolean = False, Optional pSuspendLayout As Boolean = False) As Form Implements iMDIParentHandler.OpenSingleInstance

        ' Set to True whenever a new instance is created here, and left False when an existing one
        ' is reused.
        Dim Replaced As Boolean = False

        Dim oM As Form = Application.OpenForms("Main")
        Dim pResponseForm As Form = Nothing

        ' This return comes before the Try, so no wait form is shown or hidden.
        If oM Is Nothing Then Return Nothing

        Dim UseAccessRight As Authorization.FormAccessEnum

        Try
            CType(oM, Main).ShowWaitForm(My.Forms.Main)

            If User.UserId = 0 Then
                Dim response = Authentication.Login.InitiateUserLogin(My.Forms.Main)

                Select Case response
                    Case Authentication.Login.AuthenticationResponse.SingleAccount
                        If Login() = Windows.Forms.DialogResult.Cancel Then Return Nothing
                    Case Authentication.Login.AuthenticationResponse.Failed
                        If Login(True) = Windows.Forms.DialogResult.Cancel Then Return Nothing
                    Case Else

                End Select
            End If

            If CType(oM, Main).ActiveMdiChild IsNot Nothing Then
                UseWindowState = oM.ActiveMdiChild.WindowState
            Else
                UseWindowState = FormWindowState.Normal
            End If

            pResponseForm = FindOpenInstancesOfFormByType(pForm)

            ' Only a BaseForm instance is closed and disposed here. A non-BaseForm instance only
            ' loses its reference, and the new instance is created alongside it.
            If ForceNewInstance Then
                If pResponseForm IsNot Nothing Then
                    If TypeOf pResponseForm Is BaseForm Then
                        CType(pResponseForm, BaseForm).HideOnClose = False
                        CType(pResponseForm, BaseForm).Close()
                        If pResponseForm IsNot Nothing AndAlso Not pResponseForm.IsDisposed Then pResponseForm.Dispose()
                    End If
                    pResponseForm = Nothing
                    Application.DoEvents()
                End If
            End If

            ' ParentForm of an MDI child is its MdiParent. Comparing with the m_Main field rather
            ' than My.Forms.Main avoids the property creating a new Main. A found form with
            ' another parent, or none, is not reused.
            If (pResponseForm Is Nothing) OrElse (pResponseForm.ParentForm IsNot My.Forms.m_Main) Then

                'Open instance of provided form

                pResponseForm = Activator.CreateInstance(pForm)
                Replaced = True

                UseAccessRight = GetFormAccessRights(pResponseForm, pGroupName)

                If UseAccessRight = Authorization.FormAccessEnum.NoAccess OrElse UseAccessRight = Authorization.FormAccessEnum.NoDefault Then

                    Dim msg As String = Torritix.Common.Resources.StringsRes.UserNoAccess
                    DevExpress.XtraEditors.XtraMessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If TypeOf pResponseForm Is BaseForm Then
                        If CType(pResponseForm, BaseForm).HideOnClose Then
                            CType(pResponseForm, BaseForm).OverrideHideOnClose = True
                        End If
                    End If
                    pResponseForm.Close()
                    If pResponseForm IsNot Nothing AndAlso Not pResponseForm.IsDisposed Then pResponseForm.Dispose()
                    Return Nothing
                End If



                If HideOnClose Then
                    If TypeOf pResponseForm Is BaseForm Then
                        CType(pResponseForm, BaseForm).HideOnClose = True
                    End If
                End If

                ' Ownership goes to the open Main found above, the same form the wait form was
                ' shown on.
                pResponseForm.MdiParent = oM

                If pSuspendLayout Then
                    If TypeOf pResponseForm Is BaseForm Then
                        CType(pResponseForm, BaseForm).IsLoadingDataDoNotRefresh = True
                    End If
                End If

                ' Only the exact MergeWizard type gets this routing, which sends clicks on log
                ' entries to GotoRec through RescueLogItemClicked. MdiChildForm_ClosingHandler
                ' removes it again.
                If pResponseForm.GetType() Is GetType(MergeWizard) Then
                    AddHandler CType(pResponseForm, MergeWizard).LogFileItemClicked, AddressOf RescueLogItemClicked
                End If

                RemoveHandler pResponseForm.Load, AddressOf MDIChildForm_LoadHandler
                AddHandler pResponseForm.Load, AddressOf MDIChildForm_LoadHandler
                RemoveHandler pResponseForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
                AddHandler pResponseForm.FormClosing, AddressOf MdiChildForm_ClosingHandler

            End If


            ' This is the same Maximized carry-over as in the other overload; it applies to reused
            ' forms too.
            If oM.ActiveMdiChild IsNot Nothing AndAlso oM.ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                UseWindowState = oM.ActiveMdiChild.WindowState
                oM.ActiveMdiChild.WindowState = FormWindowState.Normal
            Else
                UseWindowState = FormWindowState.Normal
            End If

            Utility.FormExtensions.SetMaxSizeInMdiParent(pResponseForm)
            pResponseForm.StartPosition = FormStartPosition.CenterScreen
            pResponseForm.Show()

            CType(oM, Main).ActivateMdiChild(pResponseForm)
            ' A reused form does not raise Load again, so a hide-on-close form gets the user
            ' layout here instead of in MDIChildForm_LoadHandler.
            If Not Replaced Then
                If TypeOf pResponseForm Is BaseForm Then
                    If CType(pResponseForm, BaseForm).HideOnClose Then
                        User.Layouts.ApplyUserSettings(pResponseForm, UseWindowState)
                    End If
                End If
            End If

            Return pResponseForm
        Finally
            CType(oM, Main).HideWaitForm()
            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf RedrawMain))
        End Try

    End Function

    Private Sub RedrawMain()
        ' Posted while Main was open; once it has closed, My.Forms.Main would make a new one.
        If Application.OpenForms("Main") IsNot Nothing Then Utility.FormExtensions.ResumeDrawing(My.Forms.Main)
    End Sub

    ''' <summary>
    ''' Shows the caller's instance with no access check and no search for another instance. The
    ''' form is parented to Main before login is asked for, so a cancelled login leaves it parented
    ''' but not shown.
    ''' </summary>
    Public Sub OpenMdiChildInMain(ByVal pForm As Form, Optional ByVal pOwner As IWin32Window = Nothing, Optional ByVal pAllowUserCustomization As Boolean = True, Optional ByVal pSingleInstance As Boolean = True, Optional pSkipAccessControl As Boolean = False) Implements iMDIParentHandler.OpenMdiChildInMain

        Dim oM As Main = CType(Application.OpenForms("Main"), Main)

        Try
            My.Forms.Main.ShowWaitForm(My.Forms.Main)

            pForm.MdiParent = oM

            If User.UserId = 0 Then
                Dim response = Authentication.Login.InitiateUserLogin(My.Forms.Main)

                Select Case response
                    Case Authentication.Login.AuthenticationResponse.SingleAccount
                        If Login() = Windows.Forms.DialogResult.Cancel Then Return
                    Case Authentication.Login.AuthenticationResponse.Failed
                        If Login(True) = Windows.Forms.DialogResult.Cancel Then Return
                    Case Else
                        Exit Select
                End Select
            End If


            If oM.ActiveMdiChild IsNot Nothing Then
                UseWindowState = oM.ActiveMdiChild.WindowState
            Else
                UseWindowState = FormWindowState.Normal
            End If


            RemoveHandler pForm.Load, AddressOf MDIChildForm_LoadHandler
            AddHandler pForm.Load, AddressOf MDIChildForm_LoadHandler
            RemoveHandler pForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
            AddHandler pForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
            Utility.FormExtensions.SetMaxSizeInMdiParent(pForm)
            pForm.StartPosition = FormStartPosition.CenterScreen
            pForm.Show()

            pForm.Activate()
        Finally
            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf RedrawMain))
            My.Forms.Main.HideWaitForm()
        End Try

    End Sub

    ''' <summary>
    ''' Check if instances is already loaded. Load a new instance if instance is not yet loaded
    ''' </summary>
    ''' <param name="pFormType">Form type to be opened in main</param>
    ''' <param name="pOwner">Window to own the form</param>
    ''' <param name="pAllowUserCustomization">True if layout changes ar to be saved</param>
    ''' <param name="pSingleInstance">True to limit form to one instance</param>
    ''' <returns>The actual form instance opened in the Main container</returns>
    ''' <remarks></remarks>
    Public Function OpenMdiChildInMain(ByVal pFormType As Type, Optional ByVal pOwner As IWin32Window = Nothing,
                             Optional ByVal pAllowUserCustomization As Boolean = True,
                             Optional ByVal pSingleInstance As Boolean = True,
                             Optional ByVal pShowWaitForm As Boolean = True,
                             Optional ByVal pSkipAccessControl As Boolean = False) As Form Implements iMDIParentHandler.OpenMdiChildInMain

        ' Exact-type lookup; the found form is reused only when pSingleInstance is True.
        Dim ResponseForm As Form = FindOpenInstancesOfFormByType(pFormType)

        Utility.FormExtensions.SuspendDrawing(ResponseForm)

        ' Drawing of the reused form stays suspended while ShowMdiChild re-parents and brings it
        ' forward, and is resumed right after.
        If pSingleInstance AndAlso ResponseForm IsNot Nothing Then
            ShowMdiChild(ResponseForm, pOwner, pAllowUserCustomization)
            Utility.FormExtensions.ResumeDrawing(ResponseForm)
            Return ResponseForm
        End If

        ' The new instance is shown by CheckUserAccessRightsToFormAndShowAccordingly when the
        ' right is FullAccess or ViewOnly. During a restore a refused form comes back unshown as
        ' FullAccess and is returned.
        ResponseForm = Activator.CreateInstance(pFormType)
        ResponseForm.MdiParent = My.Forms.Main

        If CheckUserAccessRightsToFormAndShowAccordingly(ResponseForm, pOwner, pAllowUserCustomization, pSkipAccessControl) = Authorization.FormAccessEnum.NoAccess Then
            My.Forms.Main.HideWaitForm()
            Dim msg As String = Torritix.Common.Resources.StringsRes.UserNoAccess
            DevExpress.XtraEditors.XtraMessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResponseForm.Close()
            ResponseForm.Dispose()
            Return Nothing
        End If


        Utility.FormExtensions.ResumeDrawing(ResponseForm)

        Return ResponseForm

    End Function

    ''' <summary>
    ''' Open a Mdi dialog within the Main-form
    ''' </summary>
    ''' <param name="pFormType">Type of form to open as dialog</param>
    ''' <param name="pOwner">The window that owns the dialog</param>
    ''' <param name="pAllowUserCustomization">Indicates if the dialog allows for saving of user defined look-and-feel</param>
    ''' <param name="pSkipAuthorization">Indicates if the dialog skips authorization</param>
    ''' <returns>Dialog result of the opened dialog</returns>
    ''' <remarks>pFormType is the form type. The method checks if there is an instance open. If there is we use this.
    ''' If there is none we create a new instance. Security and user settings are applied if required.
    ''' </remarks>
    Public Function OpenMdiDialogInMain(ByVal pFormType As Type, Optional ByVal pOwner As IWin32Window = Nothing,
                                 Optional ByVal pAllowUserCustomization As Boolean = True, Optional ByVal pSkipAuthorization As Boolean = False, Optional pSingleInstance As Boolean = True) As DialogResult Implements iMDIParentHandler.OpenMdiDialogInMain

        ' With pSingleInstance an open instance is discarded and a fresh one is shown modally and
        ' disposed afterwards. Without it a found instance is reused and left undisposed. Returns
        ' None when access is refused.
        Dim oM As Main = CType(Application.OpenForms("Main"), Main)
        Dim ResponseForm As Form = FindOpenInstancesOfFormByType(pFormType)

        If pSingleInstance AndAlso ResponseForm IsNot Nothing Then
            ' From another thread the close is only posted and the reference dropped at once. The
            ' posted call casts to BaseForm, so the found form must be one.
            If ResponseForm.InvokeRequired Then
                ResponseForm.BeginInvoke(New MethodInvoker(AddressOf CType(ResponseForm, BaseForm).Close))
            Else
                ResponseForm.Close()
                If ResponseForm IsNot Nothing AndAlso Not ResponseForm.IsDisposed Then ResponseForm.Dispose()
            End If
            ResponseForm = Nothing
        End If
        Dim CreatedHere As Boolean = False
        If ResponseForm Is Nothing Then
            ResponseForm = Activator.CreateInstance(pFormType)
            CreatedHere = True
        End If
        ' ShowDialog needs a top-level form, so a form that was an MDI child is made top-level
        ' first.
        If Not ResponseForm.TopLevel Then ResponseForm.TopLevel = True
        ResponseForm.Owner = pOwner
        Dim aResponseForm As BaseForm
        If TypeOf ResponseForm Is BaseForm Then
            aResponseForm = ResponseForm
            aResponseForm.IsDialog = True
            If pOwner IsNot Nothing Then
                aResponseForm.DialogParent = pOwner
            End If
        End If

        ' Only NoAccess refuses here; NoDefault, FullAccess and anything else clear read-only
        ' state. For example, a lookup that returns NoDefault shows the dialog fully editable,
        ' where the open methods would refuse it.
        If pSkipAuthorization = False Then
            Dim pAccessRight = Security.Authorization.GetUsersFormAccessRights(ResponseForm, "", Authorization.FormAccessEnum.NoDefault)
            If pAccessRight = Authorization.FormAccessEnum.NoAccess Then
                ' Only instances created here are disposed; a reused instance stays with whoever
                ' opened it.
                If CreatedHere Then ResponseForm.Dispose()
                Return DialogResult.None
            ElseIf pAccessRight = Authorization.FormAccessEnum.ViewOnly Then
                WriteProtection.MakeControlReadOnly(ResponseForm)
            Else
                WriteProtection.ResetReadOnly(ResponseForm)
            End If
        End If

        Dim pOwnerForm As Form = Nothing
        If pOwner IsNot Nothing Then
            ' This overload casts pOwner straight to Form. The Form-taking overload also accepts a
            ' control and uses its containing form.
            pOwnerForm = CType(pOwner, Form)
        End If

        ResponseForm.MinimizeBox = False
        ResponseForm.MaximizeBox = False

        ' The dialog type must derive from MovementRestrictedForm for this cast to succeed.
        CType(ResponseForm, MovementRestrictedForm).PrepareDialogWindow(oM, MovementRestrictedForm.RestrictionType.DoNotRestrict, True, MovementRestrictedForm.SystemMenuClose.Disabled, pOwnerForm)
        ResponseForm.ShowInTaskbar = False
        ' ShowDialog blocks until the dialog closes, and its result is kept before disposal.
        Dim aDialogResult As DialogResult = ResponseForm.ShowDialog()
        If CreatedHere Then ResponseForm.Dispose()
        Return aDialogResult

    End Function

    ''' <summary>
    ''' Open a Mdi dialog within the Main-form
    ''' </summary>
    ''' <param name="pForm">Form to open as dialog</param>
    ''' <param name="pOwner">The window that owns the dialog</param>
    ''' <param name="pAllowUserCustomization">Indicates if the dialog allows for saving of user defined look-and-feel</param>
    ''' <param name="pSkipAuthorization">Indicates if the dialog skips authorization</param>
    ''' <returns>Dialog result of the opened dialog</returns>
    ''' <remarks>pForm is the form to be opened. 
    ''' Security and user settings are applied if required.
    ''' </remarks>
    Public Function OpenMdiDialogInMain(ByVal pForm As Form, Optional ByVal pOwner As IWin32Window = Nothing,
                                 Optional ByVal pAllowUserCustomization As Boolean = True,
                                 Optional ByVal pSkipAuthorization As Boolean = False, Optional pSingleInstance As Boolean = True) As DialogResult Implements iMDIParentHandler.OpenMdiDialogInMain

        ' The caller keeps ownership of pForm; it is never disposed here. With pSingleInstance, an
        ' open form of the same type is asked to close, posted when on another thread, and through
        ' InvokeClose only for BaseForms.
        Dim oM As Main = CType(Application.OpenForms("Main"), Main)
        If pSingleInstance Then

            Dim pOpen As Form = FindOpenInstancesOfFormByType(pForm.GetType)
            If pOpen IsNot Nothing Then
                If pOpen.InvokeRequired Then
                    pOpen.BeginInvoke(New MethodInvoker(AddressOf CType(pOpen, BaseForm).Close))
                Else
                    If TypeOf pOpen Is BaseForm Then
                        CType(pOpen, BaseForm).InvokeClose()
                    End If
                End If
            End If

        End If

        Dim aBaseForm As BaseForm = Nothing
        If Not pForm.TopLevel Then pForm.TopLevel = True
        pForm.Owner = pOwner
        If TypeOf pForm Is BaseForm Then
            aBaseForm = CType(pForm, BaseForm)
            aBaseForm.IsDialog = True
            If pOwner IsNot Nothing Then
                ' A control owner is mapped to the form that contains it, so DialogParent is
                ' always a Form or Nothing.
                If TypeOf pOwner Is Form Then
                    aBaseForm.DialogParent = CType(pOwner, Form)
                Else
                    aBaseForm.DialogParent = CType(pOwner, Control).FindForm
                End If
            End If
        End If

        ' CenterParent centers the dialog on its Owner set above.
        pForm.StartPosition = FormStartPosition.CenterParent

        If pSkipAuthorization = False Then
            Dim pAccessRight = Security.Authorization.GetUsersFormAccessRights(pForm, "", Authorization.FormAccessEnum.NoDefault)
            If pAccessRight = Authorization.FormAccessEnum.NoAccess Then
                Return DialogResult.None
            ElseIf pAccessRight = Authorization.FormAccessEnum.ViewOnly Then
                WriteProtection.MakeControlReadOnly(pForm)
            Else
                ' A failure while clearing read-only state is ignored and the dialog is still
                ' shown.
                Try
                    WriteProtection.ResetReadOnly(pForm)
                Catch ex As Exception

                End Try
            End If
        End If

        Dim pOwnerForm As Form = Nothing
        If pOwner IsNot Nothing Then
            pOwnerForm = If(TypeOf pOwner Is Form, CType(pOwner, Form), CType(pOwner, Control).FindForm)
        End If

        pForm.MinimizeBox = False
        pForm.MaximizeBox = False


        ' Two attempts at most. On ArgumentException the owner links are cleared and the dialog is
        ' tried again without an owner. After the second failure it returns None. The catch casts
        ' pForm to BaseForm.
        Dim prepareDialogWindowRetries As Integer = 2

        While prepareDialogWindowRetries > 0
            Try
                CType(pForm, MovementRestrictedForm).PrepareDialogWindow(oM, MovementRestrictedForm.RestrictionType.DoNotRestrict, True, MovementRestrictedForm.SystemMenuClose.Disabled, pOwnerForm)
                pForm.ShowInTaskbar = False
                Return pForm.ShowDialog()
            Catch ex As ArgumentException
                prepareDialogWindowRetries = prepareDialogWindowRetries - 1
                CType(pForm, BaseForm).DialogParent = Nothing
                pForm.Owner = Nothing
                pOwnerForm = Nothing
            End Try
        End While

        Return DialogResult.None

    End Function

    ''' <summary>
    ''' Resumes ribbon drawing, then copies each bar item's normal images into its disabled slots so
    ''' disabled items draw with the same glyph. Items are then re-enabled according to the user's
    ''' access.
    ''' </summary>
    Friend Sub MainSizeChanged(sender As Object, e As EventArgs)
        Utility.FormExtensions.ResumeDrawing(My.Forms.Main.RibbonControl)

        For Each bItem As DevExpress.XtraBars.BarItem In My.Forms.Main.RibbonControl.Manager.Items
            With bItem
                .GlyphDisabled = .Glyph
                .LargeGlyphDisabled = .LargeGlyph
            End With
        Next

        My.Forms.Main.EnableBarItemsAccessibleToUser()

    End Sub

#Region "Dialogs"

    Private Sub DialogClick(sender As Object, e As EventArgs)

    End Sub

#End Region
    ''' <summary>
    ''' Searches Application.OpenForms, then Main's MDI children, by exact type, and returns the
    ''' first match. Enumeration can throw InvalidOperationException when the collection changes
    ''' meanwhile. The first failure retries once, and a second failure gives up with Nothing, for
    ''' example when forms open or close on another thread.
    ''' </summary>
    Private Function FindOpenInstancesOfFormByType(ByVal pFormType As Type) As Form
        ' Check if form is already opened
        Dim i As Integer = 0
        Dim continueSearch As Boolean = True
        Do While continueSearch
            Try
                i += 1
                For Each [oF] As Form In Application.OpenForms
                    If [oF].GetType().Equals(pFormType) Then
                        continueSearch = False
                        Return [oF]
                    End If
                Next

                ' My.Forms.Main here creates a Main if none exists.
                For Each [oF] As Form In CType(My.Forms.Main, Main).MdiChildren
                    If [oF].GetType().Equals(pFormType) Then
                        continueSearch = False
                        Return [oF]
                    End If
                Next

                continueSearch = False
                Return Nothing
            Catch ex As InvalidOperationException
                If continueSearch = False Then
                    Return Nothing
                End If

                ' i is 1 after the first failure, so the loop repeats; after the second failure i
                ' is 2 and the search ends.
                If i > 1 Then continueSearch = False
            End Try
        Loop

        Return Nothing
    End Function


    ''' <summary>
    ''' Puts an existing form into Main with the active child's window state. Load and closing
    ''' handlers are attached only when user customization is allowed. The form is shown with pOwner
    ''' when one is given.
    ''' </summary>
    Private Sub ShowMdiChild(ByVal pForm As Form, ByVal pOwner As IWin32Window, Optional ByVal pAllowUserCustomization As Boolean = True)

        Dim oM As Form = Application.OpenForms("Main")
        ' The previously active child is kept so its layout can be resumed after the new form is
        ' shown.
        Dim ms As Form = oM.ActiveMdiChild
        Dim oNewForm As Form = pForm

        Try
            If My.Forms.Main.ActiveMdiChild IsNot Nothing Then
                pForm.WindowState = My.Forms.Main.ActiveMdiChild.WindowState
            Else
                pForm.WindowState = FormWindowState.Normal
            End If

            oNewForm.MdiParent = My.Forms.Main
            oNewForm.StartPosition = FormStartPosition.CenterScreen
            oNewForm.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
            oNewForm.AutoSize = False

            If pAllowUserCustomization Then
                RemoveHandler pForm.Load, AddressOf MDIChildForm_LoadHandler
                AddHandler pForm.Load, AddressOf MDIChildForm_LoadHandler
                RemoveHandler pForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
                AddHandler pForm.FormClosing, AddressOf MdiChildForm_ClosingHandler
            End If

            oNewForm.BringToFront()
            ' A form disposed by then is not shown.
            If oNewForm.IsDisposed Then Exit Sub

            If pOwner Is Nothing Then
                oNewForm.Show()
            Else
                oNewForm.Show(pOwner)
            End If

            If ms IsNot Nothing Then ms.ResumeLayout()

            pForm.BringToFront()
            pForm.Focus()

        Finally
        End Try

        oNewForm = Nothing

    End Sub


    ''' <summary>
    ''' Reads UseWindowState as it stands when Load fires, which is the value the opening method set
    ''' just before Show. User settings are applied only to a visible form. A BaseForm marked
    ''' IsLoadingDataDoNotRefresh is left with layout suspended for its opener to resume.
    ''' </summary>
    Private Sub MDIChildForm_LoadHandler(sender As Object, e As EventArgs)

        Dim aChildForm As Form = DirectCast(sender, Form)
        If UseWindowState = FormWindowState.Maximized Then
            aChildForm.WindowState = FormWindowState.Maximized
        End If

        If aChildForm.Visible Then

            aChildForm.SuspendLayout()
            User.Layouts.ApplyUserSettings(aChildForm, UseWindowState)
            If TypeOf sender Is BaseForm Then
                If Not CType(sender, BaseForm).IsLoadingDataDoNotRefresh Then
                    aChildForm.ResumeLayout(True)
                End If
            Else
                aChildForm.ResumeLayout(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' TypeOf also matches subclasses, but only exact MergeWizard instances were subscribed;
    ''' removing a handler that was never added does nothing.
    ''' </summary>
    Private Sub MdiChildForm_ClosingHandler(ByVal sender As Object, ByVal e As FormClosingEventArgs)

        If TypeOf sender Is MergeWizard Then
            RemoveHandler CType(sender, MergeWizard).LogFileItemClicked, AddressOf RescueLogItemClicked
        End If

    End Sub

#End Region

#Region "ShowWait"
    ''' <summary>
    ''' Logs out with settings saved. Unless the application is restarting, it shows the login
    ''' dialog again, but only without Windows authentication and while the application is the
    ''' active one. Errors from that step are ignored.
    ''' </summary>
    Public Sub ExecuteAutoLogout()

        LogOut(True)

        If Not Settings.ApplicationIsRestarting Then
            Try
                If Not Security.Authentication.Login.IsUsingWindowsAuthentication(Nothing) Then
                    If Utility.WindowState.ApplicationIsActivated() Then
                        Login()
                    End If
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub
#End Region

#Region "Logout"

    ''' <summary>
    ''' Teardown runs in a fixed order: panels are hidden, subscriptions, clinic properties and
    ''' cached data are reset, open forms and layouts are saved, lists are cleared, custom
    ''' quick-access links are removed, the phone service is disconnected and the panels are
    ''' disabled. Only after that are the remaining forms closed. LogOutUser runs only if every form
    ''' agreed to close; otherwise the user stays logged in with the cleared interface.
    ''' </summary>
    Public Sub LogOut(Optional SaveSettings As Boolean = True) Implements iMDIParentHandler.LogOut
        Try
            My.Forms.Main.DockPanelBills.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            My.Forms.Main.DockPanelPatientRecords.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            My.Forms.Main.DockPanelTasks.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            My.Forms.Main.DockPanelCustomerSearch.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden

            User.CancelMySubscriptions()
            Settings.ResetClinicProperties()

            DataCache.ResetRosterAppointments()
            If Settings.Clinic.UseOnlyInventoriedPrices Then
                My.Forms.Main.RaiseClearCachedPrices()
            End If

            ' State is saved only while a user is set. The restore later keeps only entries whose
            ' UserID and DepartmentID match the user logging in.
            If Not User.UserId = 0 Then
                ' This also closes the saved forms, so ShutdownOpenForms later meets fewer forms.
                PutOpenFormsInStateRepositoryAndHide()

                If SaveSettings Then
                    User.Layouts.SaveQuickAccessSettings(My.Forms.Main.Ribbon.Toolbar, My.Forms.Main)
                    User.Layouts.SaveDockingPreferences(My.Forms.Main.DockManager1, My.Forms.Main)
                End If
            End If

            My.Forms.Main.Ribbon.Invalidate()
            My.Forms.Main.Ribbon.Update()
            My.Forms.Main.Ribbon.Refresh()

            My.Forms.Main.Ribbon.Enabled = True
            ' The first control in each panel's container must be the list type it is cast to, or
            ' the cast throws and the later steps are skipped.
            If CType(Application.OpenForms("Main"), Main).DockPanelBills.ControlContainer.Controls.Count > 0 Then
                CType(My.Forms.Main.DockPanelBills.ControlContainer.Controls(0), BillList).ClearList()
            End If
            If CType(Application.OpenForms("Main"), Main).DockPanelPatientRecords.ControlContainer.Controls.Count > 0 Then
                CType(My.Forms.Main.DockPanelPatientRecords.ControlContainer.Controls(0), PatientsRecordsList).ClearList()
            End If
            If CType(Application.OpenForms("Main"), Main).DockPanelTasks.ControlContainer.Controls.Count > 0 Then
                CType(My.Forms.Main.DockPanelTasks.ControlContainer.Controls(0), TorriTixTaskUC).ClearList()
            End If

            RemoveCustomLinksInQuickAccessMenu()
            DisconnectFromZisson()


            My.Forms.Main.DockPanelBills.Enabled = False
            My.Forms.Main.DockPanelPatientRecords.Enabled = False
            My.Forms.Main.DockPanelTasks.Enabled = False
            My.Forms.Main.DockPanelCustomerSearch.Enabled = False

            If ShutdownOpenForms() Then Authentication.Login.LogOutUser()

            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf RedrawMain))
            ' Any exception in this method is reported. A failure partway leaves all later steps
            ' undone.
            Application.OpenForms("Main").Activate()
        Catch ex As Exception
            ExceptionHandler.ShowMessage(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes every quick-access toolbar link whose item Tag is not the text "Permanent",
    ''' including items with no Tag. Errors are ignored.
    ''' </summary>
    Public Sub RemoveCustomLinksInQuickAccessMenu() Implements iMDIParentHandler.RemoveCustomLinksInQuickAccessMenu

        Try
            Dim itemsToRemoveFromToolbar As New List(Of Integer)
            Dim aBarItemLink As DevExpress.XtraBars.BarItemLink

            For Each aBarItemLink In CType(Application.OpenForms("Main"), Main).Ribbon.Toolbar.ItemLinks
                If aBarItemLink.Item.Tag Is Nothing OrElse Not aBarItemLink.Item.Tag.ToString = "Permanent" Then
                    ' Indices are collected first because removing links while enumerating
                    ' ItemLinks would break the enumeration.
                    itemsToRemoveFromToolbar.Add(CType(Application.OpenForms("Main"), Main).Ribbon.Toolbar.ItemLinks.IndexOf(aBarItemLink))
                End If
            Next

            ' Removal runs from the highest index down so earlier removals do not shift later
            ' ones. With indices 1 and 3, removing 3 then 1 hits both, whereas removing 1 first
            ' would move the link at 3 to index 2.
            For i As Integer = itemsToRemoveFromToolbar.Count - 1 To 0 Step -1
                CType(Application.OpenForms("Main"), Main).Ribbon.Toolbar.ItemLinks.RemoveAt(itemsToRemoveFromToolbar(i))
            Next
            itemsToRemoveFromToolbar.Clear()
            itemsToRemoveFromToolbar = Nothing

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads ShowConfigWizard under the current user's registry key, opened writable. A true value
    ''' is written back as the string "False", so the wizard is offered only once. A missing key, a
    ''' missing value, or text that does not convert all give False. For example, the string "True"
    ''' or a DWORD 1 returns True, while the string "1" fails to convert and returns False.
    ''' </summary>
    Public Shared Function GetShowConfigWizard() As Boolean
        Dim appSettings As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\TorriTix\Clinic", True)

        Try
            If appSettings Is Nothing Then Return False

            Dim showConfigWizardState As Object = appSettings.GetValue("ShowConfigWizard")

            If showConfigWizardState Is Nothing Then Return False

            Try
                Dim boolResult As Boolean = Convert.ToBoolean(showConfigWizardState)
                If boolResult Then
                    appSettings.SetValue("ShowConfigWizard", "False", Microsoft.Win32.RegistryValueKind.String)
                End If
                Return boolResult
            Catch ex As Exception

            End Try

            Return False
        Finally
            ' The key is closed in Finally, so every return path releases it.
            If appSettings IsNot Nothing Then
                appSettings.Close()
            End If
        End Try
    End Function

#End Region

#Region "Login and security"

    ''' <summary>
    ''' Guards against a nested Login while the login dialog is open; the nested call returns Ignore
    ''' at once.
    ''' </summary>
    Private m_LoginInitialized As Boolean = False


    Public Function Login(Optional ByVal PromptForMultipleAccountClientSelection As Boolean = False) As DialogResult Implements iMDIParentHandler.Login

        ' Ignore is not Cancel, so callers that test only for Cancel go on as if login succeeded.
        If m_LoginInitialized Then Return DialogResult.Ignore

        ' A Static local in an instance method lives as long as this object, so the config wizard
        ' branch runs at most once per handler.
        Static showConfigWizardAtStartup As Boolean = False

        Dim aLoginForm As Form
        Dim oM As Main = CType(Application.OpenForms("Main"), Main)

        oM.HideWaitForm()

        ' Short-circuit evaluation skips the registry read and reset once the wizard has been
        ' shown.
        Dim showConfigWizard As Boolean = Not showConfigWizardAtStartup AndAlso GetShowConfigWizard()

        If showConfigWizard Then
            showConfigWizardAtStartup = True

            aLoginForm = FindOpenInstancesOfFormByType(GetType(Torritix.ControlPanel.ConfigurationForm))
            If aLoginForm Is Nothing OrElse aLoginForm.IsDisposed OrElse aLoginForm.Disposing Then
                aLoginForm = New Torritix.ControlPanel.ConfigurationForm()
            End If

            aLoginForm.ShowInTaskbar = False
            CType(aLoginForm, MovementRestrictedForm).PrepareDialogWindow(oM, MovementRestrictedForm.RestrictionType.DoNotRestrict, True, MovementRestrictedForm.SystemMenuClose.Disabled, oM)
            ' ShowDialog throws for a form that is already visible, so it is hidden first.
            aLoginForm.Visible = False
            aLoginForm.ShowDialog(oM)
            ' The recursive call finds showConfigWizardAtStartup set and goes to the login branch,
            ' so recursion stops after one level.
            Return Login(PromptForMultipleAccountClientSelection)
        Else

            Try

                ' Set inside the Try so the Finally clears it even when ShowDialog throws.
                m_LoginInitialized = True
                aLoginForm = FindOpenInstancesOfFormByType(GetType(LoginUserForm))
                If aLoginForm Is Nothing OrElse aLoginForm.IsDisposed OrElse aLoginForm.Disposing Then
                    aLoginForm = New LoginUserForm
                End If

                aLoginForm.ShowInTaskbar = False
                CType(aLoginForm, MovementRestrictedForm).PrepareDialogWindow(oM, MovementRestrictedForm.RestrictionType.DoNotRestrict, True, MovementRestrictedForm.SystemMenuClose.Disabled, oM)

                ' For multi-account users the user is authenticated through LDAP first, and the
                ' login form is then set up to choose among the returned account clients.
                If PromptForMultipleAccountClientSelection Then
                    Dim oClient As Authentication.Login.AuthenticatedUserAndAccountClients = Authentication.Login.AuthenticateUserByLDAP()
                    CType(aLoginForm, LoginUserForm).PrepareFormForSelectingAccountClient(oClient)
                End If

                ' The dialog is disposed when it closes, whether it was found open or created
                ' here.
                Using aLoginForm
                    aLoginForm.Visible = False
                    Return aLoginForm.ShowDialog(oM)
                End Using


            Finally
                m_LoginInitialized = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The found or created instance serves only to supply its type. OpenMdiDialogInMain then
    ''' discards any open login form, creates a new one, and shows it with authorization skipped.
    ''' </summary>
    Public Sub Login(ByVal UserName As String, ByVal Password As String)

        Dim aLoginForm As Form = FindOpenInstancesOfFormByType(GetType(LoginUserForm))

        If aLoginForm Is Nothing Then
            aLoginForm = Activator.CreateInstance(GetType(LoginUserForm))
        End If

        OpenMdiDialogInMain(aLoginForm.GetType, Nothing, False, True)

    End Sub

    Private Sub UserLoggedOut()
        My.Forms.Main.ChangeLoginStatusInMain(False)
    End Sub

    ''' <summary>
    ''' Runs after authentication from either the password or the smart-card path. Login-form events
    ''' are suspended while the docking panels are enabled and refilled and saved forms are
    ''' reopened. Errors are shown to the user, and the Finally always resumes layout and docking
    ''' updates.
    ''' </summary>
    Private Sub UserLoggedIn()
        Using New Utility.PerformanceCounter("UserLoggedIn")

            Dim oMain As Main = CType(Application.OpenForms("Main"), Main)
            ' GetFormInstance searches without the retry used by FindOpenInstancesOfFormByType.
            Dim aLoginUserForm As Form = GetFormInstance(GetType(LoginUserForm))
            If aLoginUserForm IsNot Nothing Then
                CType(aLoginUserForm, LoginUserForm).m_SuspendEvents = True
            End If
            Try
                Try
                    oMain.DockManager1.BeginUpdate()

                    oMain.SetOyatelCredentials()

                    oMain.ChangeLoginStatusInMain(True)
                    oMain.SuspendLayout()
                    oMain.DockPanelBills.Enabled = True
                    oMain.DockPanelBills.Enabled = True
                    oMain.DockPanelPatientRecords.Enabled = True
                    oMain.DockPanelTasks.Enabled = True
                    My.Forms.Main.DockPanelCustomerSearch.Enabled = True
                    If oMain.DockPanelBills.ControlContainer.Controls.Count > 0 Then
                        oMain.DockPanelBills.ControlContainer.Controls.Item(0).Enabled = True
                        CType(oMain.DockPanelBills.ControlContainer.Controls.Item(0), BillList).PopulateList()
                    End If
                    If oMain.DockPanelPatientRecords.ControlContainer.Controls.Count > 0 Then
                        oMain.DockPanelPatientRecords.ControlContainer.Controls.Item(0).Enabled = True
                        CType(oMain.DockPanelPatientRecords.ControlContainer.Controls.Item(0), PatientsRecordsList).PopulateList()
                    End If
                    If oMain.DockPanelTasks.ControlContainer.Controls.Count > 0 Then
                        oMain.DockPanelTasks.ControlContainer.Controls.Item(0).Enabled = True
                        CType(oMain.DockPanelTasks.ControlContainer.Controls.Item(0), TorriTixTaskUC).PopulateList()
                    End If

                    ' DoNotHideWaitScreen is raised only for the span of the restore, which opens
                    ' several forms in turn.
                    oMain.DoNotHideWaitScreen = True
                    RestoreFormsFromStateRepository()
                    oMain.DoNotHideWaitScreen = False

                    oMain.Ribbon.Enabled = True

                Catch ex As Exception
                    ExceptionHandler.ShowMessage(ex)
                End Try
            Finally
                oMain.ResumeLayout()
                oMain.DockManager1.EndUpdate()
                If aLoginUserForm IsNot Nothing Then
                    CType(aLoginUserForm, LoginUserForm).m_SuspendEvents = False
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Raised by the login component with the user's id; the account form is modal and disposed
    ''' when closed.
    ''' </summary>
    Private Sub ShowAccountForm(ByVal pUserId As Integer)
        Using aForm As New UserAccountForm(pUserId)
            aForm.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Records which MDI children of Main were open, with the current record id of IPVForm forms,
    ''' and then exits or closes every listed form. Type exclusions use substrings of the full type
    ''' name, so any type whose name contains "WaitForm", for example, is skipped, as are unnamed
    ''' forms and Main itself.
    ''' </summary>
    Private Sub PutOpenFormsInStateRepositoryAndHide()
        Dim LastDataMode As Integer? = Nothing

        Dim aIgnoreForms() As String = {}

        'Build the list of forms to save state for
        Dim OpenFormsToSaveState As List(Of Form) = (From [oF] In Application.OpenForms.OfType(Of Form)()
                     Where Not [oF].GetType.FullName.Contains("DevExpress") _
                     AndAlso Not [oF].GetType.FullName.Contains("LogOutUserWarningForm") _
                     AndAlso Not [oF].GetType.FullName.Contains("MedicalRecordNewDialog") _
                     AndAlso Not [oF].GetType.FullName.Contains("PrintPreviewForm") _
                     AndAlso Not [oF].GetType.FullName.Contains("VarFormLoadDataWithAnamnesisDialog") _
                     AndAlso Not [oF].GetType.FullName.Contains("ApplicationSettingsForm") _
                     AndAlso Not [oF].Name = String.Empty _
                     AndAlso Not [oF].GetType.FullName.Contains("WaitForm") _
                     AndAlso Not [oF].GetType.Equals(GetType(Main))).ToList()

        For Each aForm As Form In OpenFormsToSaveState

            ' Reset for each form so one form's record id is not stored against the next.
            LastDataMode = Nothing
            Try

                If aForm.ParentForm IsNot Nothing AndAlso aForm.ParentForm Is My.Forms.m_Main Then

                    If TypeOf aForm Is IPVForm Then
                        Dim aRecId As Integer = 0
                        Try
                            ' A failing GetID leaves 0, which records no record. For example,
                            ' GetID returning 42 stores 42, and the restore later calls
                            ' GotoRec(42).
                            aRecId = CInt(DirectCast(aForm, IPVForm).GetID)
                        Catch ex As Exception

                        End Try
                        If aRecId > 0 Then LastDataMode = aRecId

                    End If


                    ' With RestoreFormsOnStart off, forms are still closed but nothing is
                    ' recorded.
                    If AppConfig.Settings.Clinic.RestoreFormsOnStart Then
                        User.ApplicationState.AddFormToApplicationState(aForm.GetType.FullName, aForm.GetType.Assembly.GetName.Name, LastDataMode)
                    End If
                End If


                If TypeOf aForm Is BaseForm Then
                    CType(aForm, BaseForm).ExitForm()
                Else
                    aForm.Close()
                End If

            Catch ex As Exception

            End Try

        Next

        ' Writes whatever state was collected, even when nothing was added.
        User.ApplicationState.SaveApplicationStateToDatabase()
        OpenFormsToSaveState = Nothing

    End Sub


    ''' <summary>
    ''' Reopens saved forms for the current user and department, newest first, and jumps to the
    ''' saved record on IPVForm forms. Nothing happens, and the restore flag is not set, when
    ''' RestoreFormsOnStart is off.
    ''' </summary>
    Private Sub RestoreFormsFromStateRepository()

        Using New Utility.PerformanceCounter("MainHandler.RestoreFormsFromStateRepository")

            If Not AppConfig.Settings.Clinic.RestoreFormsOnStart Then Exit Sub

            m_IsRestoringFromStateRepository = True

            My.Forms.Main.ShowWaitForm(My.Forms.Main)

            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf Me.RedrawMain))

            If User.ApplicationState.ApplicationState.Count > 0 Then

                ' i caps the entries examined at five. It is decremented before the user check, so
                ' entries skipped for another user still use up the budget. With seven entries,
                ' indices 6 to 2 are examined and 1 and 0 are never reached.
                Dim i As Integer = 5

                ' Must loop backwards
                For j As Integer = User.ApplicationState.ApplicationState.Count - 1 To 0 Step -1
                    i -= 1
                    If i < 0 Then Exit For

                    Dim aState As FormState = User.ApplicationState.ApplicationState(j)

                    ' This Continue comes before the Try, so entries of other users or departments
                    ' are not removed.
                    If aState.UserID <> User.UserId OrElse aState.DepartmentID <> User.DepartmentId Then Continue For


                    Try
                        ' Type.GetType with a name that is not assembly-qualified finds only types
                        ' in the calling assembly or the core library. Otherwise the saved
                        ' assembly name is loaded as a .DLL, then as an .EXE, and an instance is
                        ' created just to read its type; that instance is not shown.
                        Dim aFormType As Type = Type.GetType(aState.FormType)
                        If aFormType Is Nothing Then
                            Try
                                Dim so As Runtime.Remoting.ObjectHandle = Activator.CreateInstanceFrom(aState.AssemblyName & ".DLL", aState.FormType, Nothing)
                                aFormType = so.Unwrap.GetType
                            Catch ex As Exception
                                Try
                                    Dim so As Runtime.Remoting.ObjectHandle = Activator.CreateInstanceFrom(aState.AssemblyName & ".EXE", aState.FormType, Nothing)
                                    aFormType = so.Unwrap.GetType
                                Catch ex1 As Exception

                                End Try
                            End Try
                        End If

                        If aFormType Is Nothing Then Continue For

                        ' A form already open, for example one opened by an earlier step of login,
                        ' is reused instead of opening a second one.
                        Dim aForm As Form = FindOpenInstancesOfFormByType(aFormType)

                        If aForm Is Nothing Then
                            ' The last argument asks for suspended layout, so the child's Load
                            ' handler leaves layout suspended. The ResumeLayout below is what
                            ' finishes it.
                            aForm = OpenSingleInstance(aFormType, "", False, False, True)
                            If aForm Is Nothing Then Continue For
                            aForm.ResumeLayout()
                        End If

                        If aState.RecordID.HasValue Then
                            If TypeOf aForm Is IPVForm Then

                                DirectCast(aForm, IPVForm).GotoRec(aState.RecordID.Value)
                            End If
                        End If
                        aForm.Visible = True

                    Finally
                        ' Every entry reached inside the Try is removed, including those skipped
                        ' because their type or form could not be obtained.
                        User.ApplicationState.ApplicationState.RemoveAt(j)
                    End Try


                Next

            End If

            ' The state list is disposed after the loop, including entries beyond the five
            ' examined.
            User.ApplicationState.Dispose()
            m_IsRestoringFromStateRepository = False

            My.Forms.Main.HideWaitForm()
        End Using
    End Sub

    ''' <summary>
    ''' Closes system dialogs, then Main's MDI children, then every other open form except Main,
    ''' each from last to first so closing does not shift the indices still to visit. The first form
    ''' that refuses returns False and leaves the rest open.
    ''' </summary>
    Public Function ShutdownOpenForms() As Boolean Implements iMDIParentHandler.ShutdownOpenForms

        Dim resultofSave As Boolean = False

        My.Forms.Main.CloseOpenSystemDialogs()

        Dim MdiCount As Integer = CType(My.Forms.Main, Main).MdiChildren.Count - 1
        For i As Integer = MdiCount To 0 Step -1
            If Not ShutDownAndSaveForm(CType(My.Forms.Main, Main).MdiChildren(i)) Then Return False
        Next

        For idx As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            If Not Application.OpenForms(idx).GetType.Equals(GetType(Main)) Then
                If Not ShutDownAndSaveForm(Application.OpenForms(idx)) Then Return False
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Returns True even when LogOut left forms open, because LogOut reports nothing back. With no
    ''' user logged in it does nothing.
    ''' </summary>
    Public Function ShutdownApplication() As Boolean Implements iMDIParentHandler.ShutdownApplication
        If Not User.UserId = 0 Then LogOut(True)
        Return True
    End Function

#End Region

#Region "Preload form"

    ''' <summary>
    ''' Creates the form, shows it as an MDI child far off screen at -10000 so its load code runs
    ''' unseen, then closes it. Disposal in Finally covers a form whose Close did not already
    ''' dispose it, or an exception before Close.
    ''' </summary>
    Public Sub PreloadMdiChildInMain(ByVal pFormType As Type, Optional HideOnClose As Boolean = False) Implements iMDIParentHandler.PreloadMdiChildInMain

        Dim oNf As Form = Nothing

        Try
            oNf = Activator.CreateInstance(pFormType)

            If oNf IsNot Nothing Then
                oNf.MdiParent = My.Forms.Main
                oNf.StartPosition = FormStartPosition.Manual
                oNf.Top = -10000
                oNf.Left = -10000
                oNf.Show()
                oNf.Close()
            End If

        Finally
            If oNf IsNot Nothing AndAlso Not oNf.IsDisposed Then oNf.Dispose()
        End Try

    End Sub

#End Region

#Region "Suspend update on Main"
    Private m_SuspendRefreshOfMain As Boolean
    Public Property SuspendRefreshOfMain() As Boolean
        Get
            Return m_SuspendRefreshOfMain
        End Get
        Set(ByVal value As Boolean)
            m_SuspendRefreshOfMain = value
        End Set
    End Property
#End Region

#Region "Suspend AutoLogout on Main"
    Private m_SuspendAutoLogOut As Boolean
    Public Property SuspendAutoLogout() As Boolean
        Get
            Return m_SuspendAutoLogOut
        End Get
        Set(ByVal value As Boolean)
            m_SuspendAutoLogOut = value
        End Set
    End Property
#End Region


#Region "Form operations"

    ''' <summary>
    ''' Same exact-type search as FindOpenInstancesOfFormByType, with no retry when the collection
    ''' changes during enumeration.
    ''' </summary>
    Public Function GetFormInstance(ByVal pForm As Type) As Form Implements iMDIParentHandler.GetFormInstance

        ' Check if form is already opened
        For Each [oF] As Form In Application.OpenForms
            If [oF].GetType.Equals(pForm) Then
                Return [oF]
            End If
        Next

        For Each [oF] As Form In CType(My.Forms.Main, Main).MdiChildren
            If [oF].GetType.Equals(pForm) Then
                Return [oF]
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The values array is passed ByRef, so FormValue may replace it. Nothing happens when no form
    ''' of the type is open or it is not an IPVForm.
    ''' </summary>
    Public Sub SetFormValue(ByVal pForm As Type, ByRef pValues() As Object, Optional ByVal pSetValue As Boolean = True) Implements iMDIParentHandler.SetFormValue

        Dim aForm As Form = GetFormInstance(pForm)
        If aForm IsNot Nothing Then
            If TypeOf aForm Is IPVForm Then
                CType(aForm, IPVForm).FormValue(pValues, pSetValue)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Quietly does nothing when the form is not open or is not an IPVForm; SaveRec and CloseForm
    ''' behave the same way.
    ''' </summary>
    Public Sub Requery(ByVal pForm As Type) Implements iMDIParentHandler.Requery

        Dim aForm As Form = GetFormInstance(pForm)
        If aForm IsNot Nothing Then
            If TypeOf aForm Is IPVForm Then
                CType(aForm, IPVForm).Requery()
            End If
        End If

    End Sub

    Public Sub CloseForm(ByVal pForm As Type) Implements iMDIParentHandler.CloseForm

        Dim aForm As Form = GetFormInstance(pForm)
        If aForm IsNot Nothing Then
            If TypeOf aForm Is IPVForm Then
                CType(aForm, IPVForm).CloseForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when a user is already logged in or the login dialog was not cancelled. A nested Login
    ''' returning Ignore counts as success.
    ''' </summary>
    Private Function PromptUserLogin() As Boolean

        If User.UserId = 0 Then

            Select Case Security.Authentication.Login.InitiateUserLogin(My.Forms.Main)

                Case Authentication.Login.AuthenticationResponse.SingleAccount
                    If Login() = Windows.Forms.DialogResult.Cancel Then Return False
                Case Authentication.Login.AuthenticationResponse.Failed
                    If Login(True) = Windows.Forms.DialogResult.Cancel Then Return False
                Case Else

            End Select
        End If

        Return True

    End Function

    ''' <summary>
    ''' Works out the right the same way as CheckUserAccessRightsToFormAndShowAccordingly, but with
    ''' a group name. It also changes the form: read-only is cleared, then reapplied for ViewOnly.
    ''' </summary>
    Public Function GetFormAccessRights(ByVal pForm As Form, ByVal pGroupName As String) As Authorization.FormAccessEnum Implements iMDIParentHandler.GetFormAccessRights
        Dim UseAccessRight As Authorization.FormAccessEnum

        Select Case Settings.Enterprise.DefaultFormAccessRight
            Case AppConfig.Enums.FormAccessEnum.FullAccess
                UseAccessRight = Authorization.FormAccessEnum.FullAccess
            Case AppConfig.Enums.FormAccessEnum.ReadOnly
                UseAccessRight = Authorization.FormAccessEnum.ViewOnly
            Case AppConfig.Enums.FormAccessEnum.NoAccess
                UseAccessRight = Authorization.FormAccessEnum.NoAccess
            Case Else
                UseAccessRight = Authorization.FormAccessEnum.NoDefault
        End Select

        Dim ResponseAccess As Authorization.FormAccessEnum = _
          Security.Authorization.GetUsersFormAccessRights(pForm, pGroupName, UseAccessRight)

        WriteProtection.ResetReadOnly(pForm)

        If ResponseAccess = Authorization.FormAccessEnum.ViewOnly Then
            WriteProtection.MakeControlReadOnly(pForm)
        End If

        Return ResponseAccess

    End Function


    ''' <summary>
    ''' Opens or reuses the form of pForm and moves it to record pId. A new instance needs login and
    ''' access, and is shown with ShowMdiChild. A reused one is checked again only when its Tag is
    ''' the ReadOnly marker. Returns the form, or Nothing when Main is closed, login is cancelled or
    ''' access is refused.
    ''' </summary>
    Public Function GotoRec(ByVal pForm As Type, ByVal pId As Long, Optional ByVal pParent As Form = Nothing, Optional pSuspendLayout As Boolean = False) As Form Implements iMDIParentHandler.GotoRec

        Dim UseAccessRight As Authorization.FormAccessEnum

        Dim pMain As Form = Application.OpenForms("Main")
        If pMain Is Nothing Then Return Nothing

        Dim oResponse As Form = GetFormInstance(pForm)
        Dim pActiveMdiChild As Form = pMain.ActiveMdiChild

        Try
            If oResponse Is Nothing Then

                If PromptUserLogin() = False Then Return Nothing
                oResponse = Activator.CreateInstance(pForm)

                UseAccessRight = GetFormAccessRights(oResponse, String.Empty)
                If UseAccessRight = Authorization.FormAccessEnum.NoAccess OrElse UseAccessRight = Authorization.FormAccessEnum.NoDefault Then
                    Dim msg As String = Torritix.Common.Resources.StringsRes.UserNoAccess
                    DevExpress.XtraEditors.XtraMessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If TypeOf oResponse Is BaseForm Then
                        If CType(oResponse, BaseForm).HideOnClose Then
                            CType(oResponse, BaseForm).OverrideHideOnClose = True
                        End If
                        oResponse.Close()
                        oResponse.Dispose()
                        Return Nothing
                    End If
                End If

                ShowMdiChild(oResponse, Nothing, True)

            Else

                ' Is compares object references, not text, so this matches only when Tag holds the
                ' very string object of the literal.
                If oResponse.Tag Is "ReadOnly" Then
                    UseAccessRight = GetFormAccessRights(oResponse, String.Empty)
                    If UseAccessRight = Authorization.FormAccessEnum.NoAccess OrElse UseAccessRight = Authorization.FormAccessEnum.NoDefault Then
                        Dim msg As String = Torritix.Common.Resources.StringsRes.UserNoAccess
                        DevExpress.XtraEditors.XtraMessageBox.Show(msg, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        If TypeOf oResponse Is BaseForm Then
                            If CType(oResponse, BaseForm).HideOnClose Then
                                CType(oResponse, BaseForm).OverrideHideOnClose = True
                            End If
                            oResponse.Close()
                            oResponse.Dispose()
                            Return Nothing
                        End If
                    End If
                End If
            End If

            ' Drawing stays suspended while the form is navigated and shown; the Finally resumes
            ' it even after an error.
            Utility.FormExtensions.SuspendDrawing(oResponse)

            If TypeOf oResponse Is IPVForm Then
                ' When a different maximized child is active, the target is hidden before
                ' navigating. Being invisible, it is then re-shown below as an MDI child of Main.
                If oResponse IsNot pMain.ActiveMdiChild Then
                    If pMain.ActiveMdiChild IsNot Nothing AndAlso pMain.ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                        oResponse.Hide()
                    End If
                End If
                DirectCast(oResponse, IPVForm).GotoRec(pId)
            End If

            If Not oResponse.Visible Then
                oResponse.StartPosition = FormStartPosition.CenterScreen
                oResponse.MdiParent = pMain
                oResponse.Show()
            End If

            CType(pMain, Main).ActivateMdiChild(oResponse)

        Catch ex As ObjectDisposedException

        Finally
            If oResponse IsNot Nothing Then
                Utility.FormExtensions.ResumeDrawing(oResponse)
            End If
            My.Forms.Main.BeginInvoke(New MethodInvoker(AddressOf RedrawMain))
            ' Main is activated last, after the queued redraw was posted.
            pMain.Activate()
        End Try

        Return oResponse

    End Function

    Public Sub SaveRec(ByVal pForm As Type) Implements iMDIParentHandler.SaveRec

        Dim aForm As Form = GetFormInstance(pForm)
        If aForm IsNot Nothing Then
            If TypeOf aForm Is IPVForm Then
                CType(aForm, IPVForm).SaveRec()
            End If
        End If

    End Sub

#End Region

#Region "Reports"

    ''' <summary>
    ''' Copy count that OnStartPrint writes into the printer settings of a document that starts
    ''' printing.
    ''' </summary>
    Private mCopies As Int16 = 1

    Private Sub OnStartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.Copies = mCopies
    End Sub

    ''' <summary>
    ''' PrinterSettings.IsValid tells whether the named printer exists on this machine; any
    ''' exception counts as not valid.
    ''' </summary>
    Private Function CheckPrinter(ByVal printerName As String) As Boolean
        Try
            Dim pd As New System.Drawing.Printing.PrintDocument()
            pd.PrinterSettings.PrinterName = printerName
            Return pd.PrinterSettings.IsValid
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the "Reports" assembly and creates an instance of every type whose full name contains
    ''' pReportName. A namespace containing the enterprise language code wins; otherwise one
    ''' containing "en" is the fallback. Both are substring tests, and the language code is compared
    ''' as stored against the lowercased namespace. When several types match, the last one scanned
    ''' replaces earlier ones. A match that is not an XtraReport yields Nothing.
    ''' </summary>
    Private Function GetReportFromAssembly(ByVal pReportName As String) As XtraReport
        Dim aLocalReport As Object = Nothing
        Dim aEnglishReport As Object = Nothing
        Dim aReport As XtraReport = Nothing
        Dim aAssembly As System.Reflection.Assembly = System.Reflection.Assembly.Load("Reports")

        For Each aType As Type In aAssembly.GetTypes()
            If aType.FullName.Contains(pReportName) Then
                If aType.Namespace.ToLower().Contains(Torritix.AppConfig.Settings.Enterprise.LanguageCode) Then
                    aLocalReport = aAssembly.CreateInstance(aType.FullName)
                ElseIf aType.Namespace.ToLower().Contains("en") Then
                    aEnglishReport = aAssembly.CreateInstance(aType.FullName)
                End If
            End If
        Next

        If aLocalReport IsNot Nothing Then
            aReport = TryCast(aLocalReport, XtraReport)
        ElseIf aEnglishReport IsNot Nothing Then
            aReport = TryCast(aEnglishReport, XtraReport)
        End If

        Return aReport
    End Function

    ''' <summary>
    ''' The ignoreCase argument makes the lookup case-insensitive. The first loaded assembly with a
    ''' match wins, and the text "not found" is returned instead of Nothing.
    ''' </summary>
    Public Shared Function GetAssemblyNameContainingType(ByVal typeName As String) As String
        For Each aAssembly As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim aType As Type = aAssembly.GetType(typeName, False, True)
            If aType IsNot Nothing Then Return aAssembly.FullName
        Next

        Return "not found"
    End Function

    ''' <summary>
    ''' A parent that is itself a child of some form other than Main is replaced by that outer form.
    ''' Background printing hands the report to a PrintJob. Otherwise a DevExpress preview is built,
    ''' with the saved margins applied and an email command added.
    ''' </summary>
    Private Sub PrintPreview(ByVal pReport As XtraReport, ByVal pReportParam As PrintReportParameter, ByVal pParentForm As Form)

        If pParentForm IsNot Nothing Then
            If pParentForm.ParentForm IsNot Nothing AndAlso pParentForm.ParentForm IsNot My.Forms.m_Main Then
                pParentForm = pParentForm.ParentForm
            End If
        End If

        Dim aPrintTool As ReportPrintTool
        Dim aEmailHandler As Reports.SendReportByEmailCommandHandler

        If Torritix.AppConfig.Settings.Clinic.BackgroundPrintingActive Then
            Dim aPrintJob As Torritix.Printing.PrintJob
            ' The title is the report title, then the short date with slashes turned into dashes,
            ' two spaces, and the short time with colons turned into dots, so the text is usable
            ' where those characters are not allowed.
            Dim aTitle As String = pReportParam.ReportParameter.ReportTitle & " " & Now.ToShortDateString().Replace("/", "-") & "  " & Now.ToShortTimeString().Replace(":", ".")
            aPrintJob = New Torritix.Printing.PrintJob(pReport, pParentForm, aTitle, pReportParam.EmailSenderAddress, pReportParam.EmailReceiverAddress, 0, True, 1, True, False, False)
            AddHandler aPrintJob.PreviewFormClosed, AddressOf PreviewForm_Closed
            aPrintJob.Preview()
        Else
            ' After printing, the page margins in use are saved through SaveUserSettings.
            AddHandler pReport.AfterPrint, AddressOf PrintPreviewForm_Printed
            ReportState.ApplyReportState(pReport, False)
            aPrintTool = New ReportPrintTool(pReport)

            If My.Forms.Main.ActiveMdiChild IsNot Nothing AndAlso My.Forms.Main.ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                aPrintTool.PreviewForm.WindowState = FormWindowState.Maximized
            End If

            ' CreateDocument(False) builds all pages before returning, so the preview opens with
            ' the full document.
            aPrintTool.Report.CreateDocument(False)
            aPrintTool.PreviewForm.Width = 900
            Utility.FormExtensions.SetMaxSizeInMdiParent(aPrintTool.PreviewForm)
            aPrintTool.PreviewForm.StartPosition = FormStartPosition.CenterScreen

            aEmailHandler = New Reports.SendReportByEmailCommandHandler()
            ' A bill printed from BillingForm keeps its title without a timestamp; every other
            ' email title gets the same date and time suffix as the print job title.
            If pReportParam.CallingForm.Name = "BillingForm" AndAlso pReportParam.Report = TorriTixReport.VarBill AndAlso pReportParam.ReportParameter.ReportTitle IsNot Nothing Then
                aEmailHandler.Title = pReportParam.ReportParameter.ReportTitle
            Else
                aEmailHandler.Title = pReportParam.ReportParameter.ReportTitle & " " & Now.ToShortDateString().Replace("/", "-") & "  " & Now.ToShortTimeString().Replace(":", ".")
            End If
            aEmailHandler.RecipientEmails = CType(pReportParam.EmailReceiverAddress, List(Of EmailAddressInfo))
            If pReportParam.EmailSenderAddress IsNot Nothing Then aEmailHandler.SenderEmail = pReportParam.EmailSenderAddress
            aPrintTool.PrintingSystem.AddCommandHandler(aEmailHandler)

            If pParentForm IsNot Nothing Then
                ' While a modal form is open, the rest of the application is disabled. A preview
                ' for a modal parent is therefore shown as a dialog owned by that parent, not as
                ' an MDI child.
                If pParentForm.Modal Then
                    aPrintTool.PreviewForm.ShowInTaskbar = False
                    If pParentForm Is Nothing Then
                        aPrintTool.PreviewForm.MdiParent = My.Forms.Main
                        aPrintTool.ShowPreview()
                    Else
                        aPrintTool.ShowPreviewDialog(pParentForm, DevExpress.LookAndFeel.UserLookAndFeel.Default)
                    End If
                Else
                    aPrintTool.PreviewForm.MdiParent = My.Forms.Main
                    aPrintTool.ShowPreview()
                    aPrintTool.PreviewForm.BringToFront()
                End If
            Else
                aPrintTool.PreviewForm.MdiParent = My.Forms.Main
                aPrintTool.ShowPreview()
            End If

            aPrintTool.PreviewForm.BringToFront()
            aPrintTool.PreviewForm.PerformAutoScale()
        End If

    End Sub

    ''' <summary>
    ''' Detaches from the print job once its preview closes, so the job does not keep this handler.
    ''' </summary>
    Private Sub PreviewForm_Closed(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler CType(sender, Torritix.Printing.PrintJob).PreviewFormClosed, AddressOf PreviewForm_Closed
    End Sub

    Private Sub PrintPreviewForm_Printed(ByVal sender As Object, ByVal e As EventArgs)
        SaveUserSettings(CType(sender, XtraReport))
    End Sub

    ''' <summary>
    ''' Saves the report's page margins keyed by computer name, report type name, user id and
    ''' country code through ReportState, whose ApplyReportState is called before each preview.
    ''' </summary>
    Private Sub SaveUserSettings(ByVal pReport As XtraReport)
        Dim aMargins As System.Drawing.Printing.Margins = pReport.PrintingSystem.PageMargins
        Dim aReportSetting As New Torritix.Security.Data.tbl_ReportSetting

        With aReportSetting
            .col_LeftMargin = aMargins.Left
            .col_RightMargin = aMargins.Right
            .col_TopMargin = aMargins.Top
            .col_BottomMargin = aMargins.Bottom
            .col_RptComputerName = Torritix.Common.StdLib.GetComputerName()
            .col_RptName = pReport.GetType().Name
            .col_UserID = User.UserId
            .col_RptCountryCode = Torritix.AppConfig.Settings.Enterprise.CountryCode
        End With

        ReportState.SetReportState(aReportSetting)
    End Sub

    ''' <summary>
    ''' For VarReminder the header depends on the parameter. Reminder rows give a header for the
    ''' first reminder's animal, taken from the reminder or from its journal's animal. A journal
    ''' summary uses its receiver before its owner. A receipt or debt-collection bill gives a header
    ''' for the bill's customer. Anything else, or a failed lookup, gives a plain header with -1 for
    ''' animal and customer. Other reports are loaded by name.
    ''' </summary>
    Public Function GetReport(ByVal pPrintReportParameter As PrintReportParameter, ByVal pForDesign As Boolean, ByVal pIsSubReport As Boolean, ByRef pReportLayoutId As Integer) As DevExpress.XtraReports.UI.XtraReport Implements iMDIParentHandler.GetReport
        Dim sReportName As String = String.Empty
        ' The header type is cast to TitelDataEnum, and AccountHeader selects the account's header
        ' instead of the department's.
        Dim aUseAccountHeader As Boolean = (CType(pPrintReportParameter.ReportParameter.HeaderType, TitelDataEnum) = TitelDataEnum.AccountHeader)
        Select Case pPrintReportParameter.Report
            Case TorriTixReport.VarReminder
                If pPrintReportParameter IsNot Nothing AndAlso TypeOf pPrintReportParameter.ReportParameter Is ReminderReportParameter AndAlso CType(pPrintReportParameter.ReportParameter, ReminderReportParameter).ReminderDataSet.tbl_ReminderPrint.Count > 0 Then
                    Dim aCustomerIDForHeader As Integer = -1
                    Dim aAnimalIDForHeader As Integer = -1
                    Dim aReminderRow As ReminderDataSet.tbl_ReminderPrintRow = CType(pPrintReportParameter.ReportParameter, ReminderReportParameter).ReminderDataSet.tbl_ReminderPrint(0)
                    If Not aReminderRow.Iscol_CustomerIDNull Then aCustomerIDForHeader = aReminderRow.col_CustomerID
                    Dim aReminderId As Integer = aReminderRow.col_ReminderID
                    Using db As New TorriTixDataContext
                        Dim aRem As tbl_Reminder = db.tbl_Reminders.Where(Function(r) r.col_ID = aReminderId).FirstOrDefault()
                        If aRem IsNot Nothing Then
                            If aRem.tbl_Animal IsNot Nothing Then
                                aAnimalIDForHeader = aRem.tbl_Animal.col_ID
                            ElseIf aRem.tbl_Journal IsNot Nothing Then
                                aAnimalIDForHeader = aRem.tbl_Journal.tbl_Animal.col_ID
                            End If
                        End If
                    End Using
                    Return New VarReportRichTextHeader(User.AccountClientId, aUseAccountHeader, pPrintReportParameter.ReportParameter.DepartmentIdForHeaderFooterLayout.Value, aAnimalIDForHeader, True, -1, "")
                End If

                If pPrintReportParameter.ReportParameter IsNot Nothing AndAlso TypeOf pPrintReportParameter.ReportParameter Is JournalSummaryReportParameter Then
                    Dim s As JournalSummaryReportDataSet.tbl_JournalSummaryReportRow = CType(pPrintReportParameter.ReportParameter, JournalSummaryReportParameter).JournalSummary
                    Dim aDepartmentIdForHeader As Integer = pPrintReportParameter.ReportParameter.DepartmentIdForHeaderFooterLayout.Value
                    If Not s.Iscol_ReceiverIDNull Then
                        Return New VarReportRichTextHeader(User.AccountClientId, CInt(s.col_ReceiverID), VarReportRichTextHeader.RecipientType.Receiver, s.col_StatusEnumName, s.col_ReceiverAttention, aDepartmentIdForHeader)
                    End If
                    If Not s.Iscol_OwnerIDNull Then
                        Return New VarReportRichTextHeader(User.AccountClientId, CInt(s.col_OwnerID), VarReportRichTextHeader.RecipientType.Customer, s.col_StatusEnumName, String.Empty, aDepartmentIdForHeader)
                    End If
                End If

                Try
                    Using db As New TorriTixDataContext
                        Dim aBillId As Integer = 0
                        Dim aCustomerIdForHeader As Integer = 0
                        Dim aDepartmentIdForHeader As Integer = 0
                        If TypeOf pPrintReportParameter.ReportParameter Is ReceiptReportParameter Then
                            ' A receipt uses only its first bill id. Parameters of other types
                            ' leave the id at 0, which finds no bill and falls through to the
                            ' plain header.
                            aBillId = CType(pPrintReportParameter.ReportParameter, ReceiptReportParameter).BillIds(0)
                        ElseIf TypeOf pPrintReportParameter.ReportParameter Is BillReminderDebtCollectionReportParameter Then
                            aBillId = CType(pPrintReportParameter.ReportParameter, BillReminderDebtCollectionReportParameter).BillId
                        End If
                        Dim aBill As tbl_Bill = db.tbl_Bills.Where(Function(r) r.col_ID = aBillId).FirstOrDefault()
                        If aBill IsNot Nothing Then aCustomerIdForHeader = aBill.col_CustomerID
                        aDepartmentIdForHeader = pPrintReportParameter.ReportParameter.DepartmentIdForHeaderFooterLayout.Value
                        If aBill IsNot Nothing Then Return New VarReportRichTextHeader(User.AccountClientId, aUseAccountHeader, aDepartmentIdForHeader, -1, True, aCustomerIdForHeader, pPrintReportParameter.ReportParameter.ReportTitle)
                    End Using
                Catch ex As Exception

                End Try


                Return New VarReportRichTextHeader(User.AccountClientId, aUseAccountHeader, pPrintReportParameter.ReportParameter.DepartmentIdForHeaderFooterLayout.Value, -1, True, -1, pPrintReportParameter.ReportParameter.ReportTitle)

            Case TorriTixReport.VarReminderFooter
                Return New VarReportRichTextFooter(User.AccountClientId, aUseAccountHeader, pPrintReportParameter.ReportParameter.DepartmentIdForHeaderFooterLayout.Value, -1, True)
        End Select

        ' The report name is the enum member's name; for example, TorriTixReport.VarBill gives
        ' "VarBill".
        sReportName = [Enum].GetName(GetType(TorriTixReport), pPrintReportParameter.Report)

        Return GetReport(pPrintReportParameter.Report, sReportName, pForDesign, pIsSubReport, pReportLayoutId, pPrintReportParameter.ReportParameter)

    End Function

    ''' <summary>
    ''' A stored layout, when one exists, decides the layout type of the first row and is loaded
    ''' into a VarReport. Only journal summaries ask for the user's language. Without a stored
    ''' layout, a compiled report in the Reports assembly decides only whether a SystemAssembly
    ''' VarReport is returned; the compiled instance itself is not used.
    ''' </summary>
    Private Function GetReport(ByVal pReport As TorriTixReport, ByVal pReportName As String, ByVal pForDesign As Boolean, ByVal pIsSubReport As Boolean, ByRef pReportLayoutId As Integer, ByVal pReportParameter As ReportParameter) As XtraReport Implements iMDIParentHandler.GetReport

        Dim aDataSet As New ReportLayoutDataSet

        CommonGetReport(pReportName, pReportLayoutId, aDataSet, If(TypeOf pReportParameter Is Bll.JournalSummaryReportParameter, Security.User.UserLanguageCode, Nothing))

        If aDataSet.tbl_ReportLayout.Rows.Count > 0 Then
            Dim aReportType As ReportLayoutType = CType(aDataSet.tbl_ReportLayout(0).col_ReportLayoutTypeID, ReportLayoutType)
            Dim aReport As New VarReport(pReportName, aReportType, pReportParameter)
            aReport.LoadVarReport(pReportName, pReportLayoutId, aDataSet, pForDesign, Nothing, pIsSubReport)
            Return aReport
        Else
            Dim aVarReport As DevExpress.XtraReports.UI.XtraReport = GetReportFromAssembly(pReportName)
            If aVarReport IsNot Nothing Then
                Dim aReport As New VarReport(pReportName, ReportLayoutType.SystemAssembly, pReportParameter)
                Return aReport
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' This language-specific variant has no fallback to the Reports assembly and returns Nothing
    ''' when no layout row is found.
    ''' </summary>
    Private Function GetReport(ByVal pReport As TorriTixReport, ByVal pReportName As String, ByVal pForDesign As Boolean, ByVal pIsSubReport As Boolean, ByVal pLanguageCode As String, ByRef pReportLayoutId As Integer, ByVal pReportParameter As ReportParameter) As XtraReport Implements iMDIParentHandler.GetReport

        Dim aDataSet As New ReportLayoutDataSet

        CommonGetReport(pReportName, pReportLayoutId, aDataSet, pLanguageCode)

        If aDataSet.tbl_ReportLayout.Rows.Count > 0 Then
            Dim aReportType As ReportLayoutType = CType(aDataSet.tbl_ReportLayout(0).col_ReportLayoutTypeID, ReportLayoutType)
            Dim aReport As New VarReport(pReportName, aReportType, pReportParameter)
            aReport.LoadVarReport(pReportName, pReportLayoutId, aDataSet, pForDesign, pLanguageCode, pIsSubReport)
            Return aReport
        End If

        Return Nothing

    End Function


    ''' <summary>
    ''' Loads the newest stored layout of the report into the dataset and sets pReportLayoutId. With
    ''' a language code it tries that language first, and any exception retries without the
    ''' language.
    ''' </summary>
    Private Sub CommonGetReport(ByVal pReportName As String, ByRef pReportLayoutId As Integer, ByVal pReportLayoutDataSet As ReportLayoutDataSet, Optional ByVal pLanguageCode As String = Nothing)
        If String.IsNullOrEmpty(pLanguageCode) Then
            pReportLayoutId = pReportLayoutDataSet.LoadLastVersionOfReportLayout(pReportName)
        Else
            Try
                pReportLayoutId = pReportLayoutDataSet.LoadLastVersionOfReportLayout(pReportName, pLanguageCode)
            Catch ex As Exception
                pReportLayoutId = pReportLayoutDataSet.LoadLastVersionOfReportLayout(pReportName)
            End Try
        End If
    End Sub

#End Region

#Region "WebServices"

    ''' <summary>
    ''' Also called from the claim poll through Control.Invoke, so the requery runs on Main's UI
    ''' thread.
    ''' </summary>
    Public Sub RequeryJournal() Implements iMDIParentHandler.RequeryJournal

        Requery(GetType(MedicalRecord))

    End Sub

    ''' <summary>
    ''' Polls lab results no more often than CheckServicesInterval minutes; Math.Abs makes -5 act as
    ''' 5, and 0 turns polling off. The timestamp is written before the call, so a failing call
    ''' waits a full interval. For example, with an interval of 5 and a last check at 12:00, a
    ''' server time of 12:04 returns Nothing, while 12:06 polls.
    ''' </summary>
    Public Function LookForLabResults() As LabAlertInfo Implements iMDIParentHandler.LookForLabResults

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)
        If CheckInterval = 0 Then
            Return Nothing
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Clinic.LastCheckForLablinkResults
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime
        ' Server time is used, so clock differences between workstations sharing the setting do
        ' not shift the schedule.
        If LastCheck Is Nothing OrElse LastCheck.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Clinic.LastCheckForLablinkResults = RefreshTime
            Using aLablinkSvc As New LablinkServiceClient
                Return aLablinkSvc.GetResults
            End Using
        End If
        Return Nothing

    End Function


    ''' <summary>
    ''' Same schedule as LookForLabResults, with its own timestamp; the client handles the results
    ''' and nothing is returned.
    ''' </summary>
    Public Sub LookForImageDiagnosticsResults() Implements iMDIParentHandler.LookForImageDiagnosticsResults

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)
        If CheckInterval = 0 Then
            Exit Sub
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Clinic.LastCheckForRadiologyResults
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime
        If LastCheck Is Nothing OrElse LastCheck.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Clinic.LastCheckForRadiologyResults = RefreshTime
            Dim aImageDiagnosticsSvc As New ModalityLinkClient
            aImageDiagnosticsSvc.GetResults()
        End If

    End Sub

    ''' <summary>
    ''' Runs on every call; no interval is applied here.
    ''' </summary>
    Public Sub LookForLicensingRequests() Implements iMDIParentHandler.LookForLicensingRequests
        Dim aPricingbSvc As New PricingManager
        aPricingbSvc.CheckTorritixPricing()
    End Sub

    ''' <summary>
    ''' Same minute-based schedule, with the timestamp kept in enterprise settings. Errors are
    ''' swallowed after the timestamp has already moved on.
    ''' </summary>
    Public Sub LookForStatisticsAndAnalysis() Implements iMDIParentHandler.LookForStatisticsAndAnalysis
        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)
        If CheckInterval = 0 Then
            Exit Sub
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Enterprise.LastCheckForStatisticsAndAnalysis
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime
        If LastCheck Is Nothing OrElse LastCheck.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Enterprise.LastCheckForStatisticsAndAnalysis = RefreshTime
            Try
                Dim aSvc As New Lanbetix.StatisticsAndAnalysis.StatisticsAndAnalysisManager
                aSvc.CheckStatisticsAndAnalysis()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uses the handler's own growing interval and the local clock against
    ''' WsAskForInsuranceDataDate, which this method does not write. For example, with an interval
    ''' of 2 and the last ask 3 minutes ago it polls. If the client wants to keep checking, the next
    ''' poll needs 3 minutes, and so on. When the client stops, the interval becomes 21 and the
    ''' journal is requeried.
    ''' </summary>
    Public Function LookForAgriaAnswersFromWs002() As InsuranceAlertInfo Implements iMDIParentHandler.LookForAgriaAnswersFromWs002

        If SuppressBackgroundThreadUpdates Then Return Nothing

        Dim oTimeSpanSinceLastCheck As New TimeSpan(0, m_AgriaAnswerCheckIntervalInMinutes, 0)
        m_AgriaAnswersLastRun = DateTime.Now

        Dim LastCheck As Date? = AppConfig.Settings.Enterprise.WsAskForInsuranceDataDate
        ' OrElse short-circuits, so the nullable subtraction is reached only when LastCheck has a
        ' value.
        If Not LastCheck.HasValue OrElse (DateTime.Now - LastCheck >= oTimeSpanSinceLastCheck) Then
            Dim aAgriaSvc As New AgriaClaimClient

            aAgriaSvc.GetAnswer(False)
            If aAgriaSvc.ContinueCheckForAnswers Then
                m_AgriaAnswerCheckIntervalInMinutes += 1
            Else
                m_AgriaAnswerCheckIntervalInMinutes = 21
                Dim oMain As Main = CType(Application.OpenForms("Main"), Main)
                If oMain IsNot Nothing AndAlso oMain.IsHandleCreated AndAlso Not oMain.IsDisposed Then
                    ' Invoke runs RequeryJournal synchronously on Main's UI thread, and only while
                    ' Main's window handle exists.
                    oMain.Invoke(New RaiseJournalRefresh(AddressOf RequeryJournal))
                End If

            End If

            Return aAgriaSvc.InsuranceAlertInfo

        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Delegate type used to marshal RequeryJournal through Control.Invoke.
    ''' </summary>
    Public Delegate Sub RaiseJournalRefresh()

    ''' <summary>
    ''' Same minute-based schedule as the other service checks, with its own timestamp.
    ''' </summary>
    Public Sub SendGovernmentalReports() Implements iMDIParentHandler.SendGovernmentalReports

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)

        If CheckInterval = 0 Then
            'Check not active!
            Exit Sub
        End If

        Dim LastSend As Date? = Torritix.AppConfig.Settings.Enterprise.LastSendGovernmentalReportsDate
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime
        If LastSend Is Nothing OrElse LastSend.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Enterprise.LastSendGovernmentalReportsDate = RefreshTime
            Dim gsrSvc As New ReportingService
            gsrSvc.Report(False)
        End If

    End Sub


    ''' <summary>
    ''' Returns an empty list rather than Nothing when polling is off or not yet due, so callers can
    ''' iterate without a null check.
    ''' </summary>
    Public Function LookForGatewayWebserviceAnswers() As List(Of GatewayAlertInfo) Implements iMDIParentHandler.LookForGatewayWebserviceAnswers

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)
        Dim answers As New List(Of GatewayAlertInfo)
        If CheckInterval = 0 Then
            Return answers
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Enterprise.LastCheckForGenericWSResults
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime
        If LastCheck Is Nothing OrElse LastCheck.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Enterprise.LastCheckForGenericWSResults = RefreshTime
            Dim aGatewayHandler As New Communication.Gateway.Services.Handlers.GatewayHandler
            answers = aGatewayHandler.GetAnswers()
        End If

        Return answers

    End Function


    ''' <summary>
    ''' Runs only when automatic medicine checks are on, counting CheckForMedicineUpdateInterval in
    ''' days. Country "no" needs the registry flag to parse as True, and then writes the timestamp
    ''' after the update. Country "se" updates only if a registry update was already recorded, and
    ''' leaves the timestamp unchanged here. Other country codes do nothing.
    ''' </summary>
    Public Sub LookForMedicineUpdates() Implements iMDIParentHandler.LookForMedicineUpdates

        If Torritix.AppConfig.Settings.Enterprise.AutoCheckForMedicineUpdates Then

            Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckForMedicineUpdateInterval)
            If CheckInterval = 0 Then
                Exit Sub
            End If

            Dim LastCheck As Date? = Torritix.AppConfig.Settings.Enterprise.LastCheckForMedicineUpdate
            Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime

            ' If more time than CheckInterval has passed since last check, look for medicine updates
            If LastCheck Is Nothing OrElse LastCheck.Value.AddDays(CheckInterval) < RefreshTime Then
                Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
                    Case "no"
                        Dim isOnline As String = Torritix.Security.SystemFlagState.GetSystemFlagProperty(Security.SystemFlagState.SystemFlag.MedicineRegistry, Security.SystemFlagState.SystemFlagProperty.IsOnline)

                        ' Boolean.Parse accepts only "True" or "False" in any letter case.
                        If isOnline Is Nothing OrElse Not Boolean.Parse(isOnline) Then Exit Sub

                        Using client As New MedicineClient
                            client.LookForUpdates()
                        End Using

                        Torritix.AppConfig.Settings.Enterprise.LastCheckForMedicineUpdate = RefreshTime
                    Case "se"

                        Dim LastTrofastUpdate As Date? = Torritix.AppConfig.Settings.Enterprise.LastMedicineRegistryUpdate

                        If LastTrofastUpdate IsNot Nothing Then
                            Dim trofastService As New Torritix.Journal.WebServiceClient.TrofastClient
                            trofastService.UpdateVARA(False, False, Nothing)
                        End If

                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Check for web service answers if more than x minutes has passed since last check.
    ''' </summary>
    Public Function LookForWebServiceUpdates() As List(Of LabAlertInfo) Implements iMDIParentHandler.LookForWebServiceUpdates

        Dim labAlerts As New List(Of LabAlertInfo)

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckServicesInterval)
        If CheckInterval = 0 Then
            Return labAlerts
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Enterprise.WsAskForDataDate
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime

        ' If more than x minutes has passed since last check, check for response Webservice
        If LastCheck Is Nothing OrElse LastCheck.Value.AddMinutes(CheckInterval) < RefreshTime Then
            Dim aWs001 As New Ws001Client

            aWs001.GetAnswer(False)


            labAlerts = aWs001.LabAlerts

        End If

        Return labAlerts

    End Function

    ''' <summary>
    ''' Runs on every call, with no interval.
    ''' </summary>
    Public Sub LookForDbIndexUpdates() Implements iMDIParentHandler.LookForDbIndexUpdates

        Torritix.Utility.Sql.Utility.DownloadIndexUpdates()

    End Sub

    ''' <summary>
    ''' Look for updated PDF forms if more than the configured number of days has passed since last check.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LookForPDFFormUpdates() Implements iMDIParentHandler.LookForPDFFormUpdates

        Dim CheckInterval As Int32 = Math.Abs(Torritix.AppConfig.Settings.Enterprise.CheckForPdfFormsUpdateInterval)
        If CheckInterval = 0 Then
            Exit Sub
        End If

        Dim LastCheck As Date? = Torritix.AppConfig.Settings.Enterprise.LastPdfFormUpdate
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime

        ' If more than CheckInterval days has passed since last refresh check for updated pdf forms
        If LastCheck Is Nothing OrElse LastCheck.Value.AddDays(CheckInterval) < RefreshTime Then
            Torritix.AppConfig.Settings.Enterprise.LastPdfFormUpdate = RefreshTime
            Using aAttachmentsClient As New Attachments.AttachmentsClient
                aAttachmentsClient.LookForUpdates()
            End Using
        End If

    End Sub


    ''' <summary>
    ''' Update the diagnosis registry if more than seven days has passed since last check.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LookForDiagnosisRegistryUpdates() Implements iMDIParentHandler.LookForDiagnosisRegistryUpdates

        If Not Settings.Enterprise.UsePyramidionAnimalIdentityService Then Exit Sub

        Dim LastCheck As Date? = Settings.Enterprise.LastCheckForPyramidionService
        Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime

        If LastCheck Is Nothing OrElse LastCheck.Value.AddDays(7) < RefreshTime Then

            Using aAnimalIdentityService As New Communication.Gateway.AnimalIdentityService
                If aAnimalIdentityService.PyramidionRegistryInUse() Then
                    aAnimalIdentityService.UpdateDiagnosisRegistryAsync()
                    Settings.Enterprise.LastCheckForPyramidionService = RefreshTime
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Daily gate on PyramidionDiagnosesStatisticsLastSent, which this method does not write. Each
    ''' submission uses a system flag as a lock. It proceeds when the flag is empty or False, or
    ''' when it is True but was set more than 25 hours ago, and sets it to True before starting the
    ''' async send. For example, True set 30 hours ago proceeds, while True set 2 hours ago is
    ''' skipped.
    ''' </summary>
    Public Sub SendDiagnosesStatistics() Implements iMDIParentHandler.SendDiagnosesStatistics

        If CommonSystem.TestMode Then Exit Sub

        If Settings.Enterprise.UsePyramidionAnimalIdentityService Then

            Dim LastSent As Date? = Settings.Clinic.PyramidionDiagnosesStatisticsLastSent
            Dim RefreshTime As Date = Torritix.AppConfig.Utility.GetServerTime

            If LastSent Is Nothing OrElse LastSent.Value.AddDays(1) < RefreshTime Then

                Dim systemFlagProperty As String = Security.SystemFlagState.GetSystemFlagProperty(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionOneTimeProcessing)
                Dim propertyDate As Date? = Security.SystemFlagState.GetSystemFlagPropertyDate(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionOneTimeProcessing)

                If String.IsNullOrEmpty(systemFlagProperty) Or systemFlagProperty = Boolean.FalseString OrElse (systemFlagProperty = Boolean.TrueString AndAlso propertyDate.HasValue AndAlso propertyDate.Value < DateTime.Now.AddHours(-25)) Then

                    Security.SystemFlagState.SetSystemFlagProperty(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionOneTimeProcessing, Boolean.TrueString)

                    Using aAnimalIdentityService As New Communication.Gateway.AnimalIdentityService
                        aAnimalIdentityService.SendDiagnosesStatisticsAsync()
                    End Using
                End If

                ' The one-time submission runs only until SVFDiagnosesSubmitted is set, under its
                ' own flag with the same 25-hour lock.
                If Not Settings.Enterprise.SVFDiagnosesSubmitted Then

                    systemFlagProperty = Security.SystemFlagState.GetSystemFlagProperty(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionSVFProcessing)
                    propertyDate = Security.SystemFlagState.GetSystemFlagPropertyDate(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionSVFProcessing)

                    If String.IsNullOrEmpty(systemFlagProperty) Or systemFlagProperty = Boolean.FalseString OrElse (systemFlagProperty = Boolean.TrueString AndAlso propertyDate.HasValue AndAlso propertyDate.Value < DateTime.Now.AddHours(-25)) Then

                        Security.SystemFlagState.SetSystemFlagProperty(SystemFlagState.SystemFlag.Pyramidion, SystemFlagState.SystemFlagProperty.DiagnosesSubmissionSVFProcessing, Boolean.TrueString)

                        Using aAnimalIdentityService As New Communication.Gateway.AnimalIdentityService
                            aAnimalIdentityService.SendSVFDiagnosesOneTimeAsync()
                        End Using
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Start the check for updated reports
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LookForReportUpdates() Implements iMDIParentHandler.LookForReportUpdates

        If Not Settings.Enterprise.XtraReportWebServiceActive Then Exit Sub

        Dim systemFlagProperty As String = SystemFlagState.GetSystemFlagProperty(SystemFlagState.SystemFlag.ReportSoftwareVersion, SystemFlagState.SystemFlagProperty.ReportLibraryClientProcessing)
        Dim propertyDate As Date? = SystemFlagState.GetSystemFlagPropertyDate(SystemFlagState.SystemFlag.ReportSoftwareVersion, SystemFlagState.SystemFlagProperty.ReportLibraryClientProcessing)

        If systemFlagProperty Is Nothing OrElse Not Boolean.Parse(systemFlagProperty) OrElse (propertyDate.HasValue AndAlso propertyDate.Value < Now.AddHours(-1)) Then
            Using aReportClient As New Reporter.ReportClient
                aReportClient.LookForUpdates()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Check for and register incoming payments from the payment service
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LookForPaymentServicePayments() As ImportPaymentAlertInfo Implements iMDIParentHandler.LookForPaymentServicePayments

        Dim paymentAlertInfo As New ImportPaymentAlertInfo

        Dim aSveaPaymentHandler As GeneralPaymentHandler = New SveaPaymentHandler

        Dim isActivated As Boolean = aSveaPaymentHandler.IsActivated()

        If isActivated Then

            paymentAlertInfo = aSveaPaymentHandler.CheckAndRegisterIncomingPayments()

        End If

        Return paymentAlertInfo

    End Function

#End Region

#Region "RemoveItemsFromClosedFormsInLists"

    ''' <summary>
    ''' Maps the clicked log entry's table name, case-insensitively, to the form that shows that
    ''' table and opens it at the row id. Table names not listed leave the type Nothing.
    ''' </summary>
    Private Sub RescueLogItemClicked(ByVal sender As Object, ByVal e As LogFileItemClickArgs)

        Dim aType As Type = Nothing

        Select Case e.TableName.ToLower
            Case "tbl_bill"
                aType = GetType(BillingForm)
            Case "tbl_journal"
                aType = GetType(MedicalRecord)
            Case "tbl_rosterappointment"
                aType = GetType(Torritix.Roster.Appointments)
            Case "tbl_customer"
                aType = GetType(CustomerForm)
            Case "tbl_animal"
                aType = GetType(AnimalForm)
            Case "tbl_pricejournal"
                aType = GetType(Torritix.Pricing.UI.WinForm.PriceListForm)
        End Select

        GotoRec(aType, e.RowID, Nothing, False)

    End Sub


#End Region

#Region "Zisson"


    ''' <summary>
    ''' Disconnects only when the user has a phone-service user name and the clinic uses the
    ''' service. VB treats Nothing and "" as equal in string comparison. The status bar item is
    ''' hidden in every case, and errors are ignored.
    ''' </summary>
    Public Sub DisconnectFromZisson()
        Try
            Dim aZissonHandler As New ZissonJoin

            If Not User.ZissonUserName = Nothing AndAlso Not User.ZissonUserName = String.Empty AndAlso AppConfig.Settings.Clinic.IsUsingZisson Then
                aZissonHandler.DisonnectZissonWebService(User.ZissonUserName)
            End If

            My.Forms.Main.BarStaticItemZisson.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        Catch ex As Exception

        End Try


    End Sub

#End Region


End Class
