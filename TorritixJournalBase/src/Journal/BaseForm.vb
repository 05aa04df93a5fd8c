Imports System.ComponentModel

Namespace Torritix.Journal

    ''' <summary>
    ''' The base of the program's screens. The main window shows them as MDI children or as dialogs; a screen can stay
    ''' alive hidden when closed (HideOnClose), reloads with F5 and reaches the main window through Main.
    ''' </summary>
    Public Class BaseForm
        Inherits MovementRestrictedForm

        ''' <summary>How the screen opens beside the other windows of the main window.</summary>
        Public Enum OpenFormMethod
            ''' <summary>As the main window opens its children (maximized when the others are).</summary>
            [Default] = 0
            ''' <summary>Always in its own size, in front and active, so the user can answer it.</summary>
            ShowInteractive = 1
        End Enum

        Private m_NormalBounds As Rectangle
        Private m_DialogParent As Form

        Public Sub New()
            KeyPreview = True
        End Sub

#Region "Main window"

        ''' <summary>The program's main window; when none is open, a window that shows no wait form and flashes nothing.</summary>
        Protected Shared ReadOnly Property Main As IMainForm
            Get
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is IMainForm AndAlso Not f.IsDisposed Then Return DirectCast(f, IMainForm)
                Next
                Return NoMainWindow.Instance
            End Get
        End Property

        Private NotInheritable Class NoMainWindow
            Implements IMainForm

            Public Shared ReadOnly Instance As New NoMainWindow

            Public Property SpeedLoginActivated As Boolean Implements IMainForm.SpeedLoginActivated

            Public Sub ShowWaitForm(pOwner As Form) Implements IMainForm.ShowWaitForm
                If pOwner IsNot Nothing AndAlso Not pOwner.IsDisposed Then pOwner.Cursor = Cursors.WaitCursor
            End Sub

            Public Sub HideWaitForm() Implements IMainForm.HideWaitForm
                For Each f As Form In Application.OpenForms
                    If f.Cursor Is Cursors.WaitCursor Then f.Cursor = Cursors.Default
                Next
            End Sub

            Public Sub FlashRibbonGroup(pGroupName As String) Implements IMainForm.FlashRibbonGroup
            End Sub

            Public Sub LicenseCheckAndProgramModus(Optional pCheckNow As Boolean = False) Implements IMainForm.LicenseCheckAndProgramModus
            End Sub
        End Class

        ''' <summary>Stops laying out the main window until ResumeDrawing.</summary>
        Protected Sub SuspendDrawing(pMain As IMainForm)
            Global.Torritix.Utility.FormExtensions.SuspendDrawing(TryCast(pMain, Control))
        End Sub

        Protected Sub ResumeDrawing(pMain As IMainForm)
            Global.Torritix.Utility.FormExtensions.ResumeDrawing(TryCast(pMain, Control))
        End Sub

        ''' <summary>Lays out and draws this screen again after a SuspendDrawing of it.</summary>
        Protected Sub ResumeDrawing()
            Global.Torritix.Utility.FormExtensions.ResumeDrawing(Me)
        End Sub

#End Region

#Region "Messages"

        ''' <summary>Shows an error message over the screen.</summary>
        Protected Sub ShowError(pMessage As String)
            DevExpress.XtraEditors.XtraMessageBox.Show(pMessage, Global.Torritix.Common.Bll.LanguageLib.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        ''' <summary>Asks the user to confirm; True when he answers Yes.</summary>
        Protected Function ShowConfirm(pMessage As String) As Boolean
            Return DevExpress.XtraEditors.XtraMessageBox.Show(pMessage, Global.Torritix.Common.Bll.LanguageLib.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        End Function

#End Region

#Region "State the main window sets and reads"

        ''' <summary>Closing only hides the screen, so the next open shows the same instance.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property HideOnClose As Boolean

        ''' <summary>Makes the next close a real one even when HideOnClose is set.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OverrideHideOnClose As Boolean

        ''' <summary>The screen is shown as a dialog (ShowDialog) rather than as an MDI child.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IsDialog As Boolean

        ''' <summary>The form the dialog was opened from; it is activated again when the dialog closes.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DialogParent As Form
            Get
                Return m_DialogParent
            End Get
            Set(value As Form)
                m_DialogParent = If(value Is Me, Nothing, value)
            End Set
        End Property

        ''' <summary>The screen loads its data itself and resumes its layout when done (the main window leaves it suspended).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IsLoadingDataDoNotRefresh As Boolean

        ''' <summary>F5 does not reload this screen.</summary>
        <DefaultValue(False)>
        Public Property SuppressFormReloadOnF5 As Boolean

        ''' <summary>How the screen opens beside the other windows.</summary>
        <DefaultValue(GetType(OpenFormMethod), "Default")>
        Public Property ForceWindowState As OpenFormMethod = OpenFormMethod.Default

        ''' <summary>Bounds of the screen in the normal (not maximized, not minimized) state.</summary>
        Public Property NormalBounds As Rectangle
            Get
                Return m_NormalBounds
            End Get
            Set(value As Rectangle)
                m_NormalBounds = value
            End Set
        End Property

        ''' <summary>Size of the screen in the normal state.</summary>
        Public Property NormalSize As Size
            Get
                Return m_NormalBounds.Size
            End Get
            Set(value As Size)
                m_NormalBounds.Size = value
            End Set
        End Property

#End Region

#Region "Open, reload, close"

        ''' <summary>
        ''' Shows the screen as a dialog of pOwner: checks the user's access to it unless pSkipAuthorization (no access: not
        ''' shown, DialogResult.None; read only: its editors are locked), applies the user's saved layout when
        ''' pAllowUserCustomization, and closes another open instance first when pSingleInstance.
        ''' </summary>
        Public Overloads Function ShowDialog(pOwner As IWin32Window, pAllowUserCustomization As Boolean, pSkipAuthorization As Boolean, pSingleInstance As Boolean) As DialogResult
            If pSingleInstance Then
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f IsNot Me AndAlso f.GetType() Is Me.GetType() AndAlso TypeOf f Is BaseForm Then DirectCast(f, BaseForm).InvokeClose()
                Next
            End If
            IsDialog = True
            Dim ownerForm = TryCast(pOwner, Form)
            If ownerForm Is Nothing AndAlso TypeOf pOwner Is Control Then ownerForm = DirectCast(pOwner, Control).FindForm()
            DialogParent = ownerForm
            If Not pSkipAuthorization Then
                Select Case Global.Torritix.Security.Authorization.GetUsersFormAccessRights(Me, "", Global.Torritix.Security.Authorization.FormAccessEnum.NoDefault)
                    Case Global.Torritix.Security.Authorization.FormAccessEnum.NoAccess
                        Return DialogResult.None
                    Case Global.Torritix.Security.Authorization.FormAccessEnum.ViewOnly
                        Global.Torritix.Common.Bll.WriteProtection.MakeControlReadOnly(Me)
                End Select
            End If
            If pAllowUserCustomization AndAlso Global.Torritix.Security.User.Layouts IsNot Nothing Then
                Global.Torritix.Security.User.Layouts.ApplyUserSettings(Me)
            End If
            PrepareDialogWindow(TryCast(Main, Form), RestrictionType.DoNotRestrict, True, SystemMenuClose.Enabled, If(ownerForm Is Me, Nothing, ownerForm))
            ShowInTaskbar = False
            If ownerForm Is Nothing OrElse ownerForm Is Me Then Return MyBase.ShowDialog()
            Return MyBase.ShowDialog(ownerForm)
        End Function

        ''' <summary>Closes the screen for good (also when it hides on close), from any thread.</summary>
        Public Sub InvokeClose()
            If IsDisposed Then Return
            If InvokeRequired Then
                Invoke(New MethodInvoker(AddressOf ExitForm))
            Else
                ExitForm()
            End If
        End Sub

        ''' <summary>Reads the screen's data again: Requery for a record screen, else its Load runs again.</summary>
        Public Sub InvokeReload()
            If IsDisposed Then Return
            If InvokeRequired Then
                Invoke(New MethodInvoker(AddressOf InvokeReload))
                Return
            End If
            If TypeOf Me Is Global.Torritix.Common.Bll.IPVForm Then
                DirectCast(Me, Global.Torritix.Common.Bll.IPVForm).Requery()
            Else
                OnLoad(EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Validates the focused control and the controls holding it (Validating, Validated), as ContainerControl.Validate
        ''' does under .NET, so an editor posts its value before a save; Mono's ContainerControl.Validate validates nothing.
        ''' </summary>
        Public Overloads Function Validate() As Boolean
            If Type.GetType("Mono.Runtime") Is Nothing Then Return MyBase.Validate()
            Dim focused As Control = ActiveControl
            While TypeOf focused Is ContainerControl AndAlso DirectCast(focused, ContainerControl).ActiveControl IsNot Nothing
                focused = DirectCast(focused, ContainerControl).ActiveControl
            End While
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim onValidating = GetType(Control).GetMethod("OnValidating", flags, Nothing, {GetType(CancelEventArgs)}, Nothing)
            Dim onValidated = GetType(Control).GetMethod("OnValidated", flags, Nothing, {GetType(EventArgs)}, Nothing)
            Dim c = focused
            While c IsNot Nothing AndAlso c IsNot Me
                If c.CausesValidation Then
                    Dim e As New CancelEventArgs()
                    onValidating.Invoke(c, {e})
                    If e.Cancel Then Return False
                    onValidated.Invoke(c, {EventArgs.Empty})
                End If
                c = c.Parent
            End While
            Return True
        End Function

        ''' <summary>Closes the screen for good, also when it hides on close.</summary>
        Public Sub ExitForm()
            If IsDisposed Then Return
            OverrideHideOnClose = True
            Close()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If ForceWindowState = OpenFormMethod.ShowInteractive Then
                WindowState = FormWindowState.Normal
                BringToFront()
                Activate()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso e.KeyCode = Keys.F5 AndAlso e.Modifiers = Keys.None AndAlso Not SuppressFormReloadOnF5 Then
                e.Handled = True
                InvokeReload()
            End If
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.Cancel Then Return
            If HideOnClose AndAlso Not OverrideHideOnClose AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Not IsDialog Then
                e.Cancel = True
                Hide()
            End If
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            Dim parent = m_DialogParent
            m_DialogParent = Nothing
            If IsDialog AndAlso parent IsNot Nothing AndAlso Not parent.IsDisposed AndAlso parent.Visible Then parent.Activate()
        End Sub

        Protected Overrides Sub OnResizeEnd(e As EventArgs)
            MyBase.OnResizeEnd(e)
            If WindowState = FormWindowState.Normal Then m_NormalBounds = Bounds
        End Sub

#End Region

    End Class

End Namespace
