' Runs the login dialog, which authenticates a user either by user name and password or, when the
' enterprise setting enables it, by a PIN typed into the password box, and then completes the
' session for the MDI parent with an account client. The user name and password check usually runs
' when focus leaves the password box. AuthenticateUser stores the user ID, with Integer.MinValue
' meaning not yet authenticated, and then either takes the single account client or switches the
' form to a department lookup. DoLogin, reached from OK or from Enter on the password or lookup,
' finishes whichever step is still pending. FormClosing refuses to close the form until m_Close is
' set by a successful login or by Cancel.
Option Explicit On
Option Strict On
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors.Controls
Imports Torritix.Journal
Imports Torritix.Security.Authentication
Imports Torritix.Utility
Imports Torritix.AppConfig

Public Class LoginUserForm
    Inherits BaseForm

#Region "Private members"
    ''' <summary>
    ''' True while the form is in PIN mode; switched only by ActivateOrDeactivateSpeedLogin and by
    ''' Enter in SpeedKeyHandler.
    ''' </summary>
    Private m_UseSpeedLogin As Boolean = False
    Private m_IsAlphaNumeric As Boolean = False
    ''' <summary>
    ''' PIN captured from the password box on every form KeyUp while in PIN mode, then passed to
    ''' SpeedLogin.
    ''' </summary>
    Private m_SpeedLoginName As String = String.Empty
    ''' <summary>
    ''' Window caption saved on entering PIN mode so it can be restored on leaving it.
    ''' </summary>
    Private m_TextOrig As String
    Private m_HelpTextOrig As String
    Private m_PasswordCaption As String
    Private m_Size As System.Drawing.Size
    ''' <summary>
    ''' Set by a successful SpeedLogin, and also toggled by AllowSingleEntryKeyPressLogin so that
    ''' only every other qualifying Enter-leave triggers DoLogin.
    ''' </summary>
    Private m_HasLoggedIn As Boolean = False
    ''' <summary>
    ''' Integer.MinValue means no authenticated user; every failed check resets it, and
    ''' AuthenticateUser skips the server call once it holds a real ID.
    ''' </summary>
    Private m_UserLoginID As Integer = Integer.MinValue
    Private m_UserAccountClient As Login.AccountClientDepartments = Nothing
    ''' <summary>
    ''' Set by the credentials constructor; Load then clicks OK itself, so the dialog logs in
    ''' without user input.
    ''' </summary>
    Private m_SillentLogin As Boolean = False
    ''' <summary>
    ''' Public so a caller can stop the password Leave handler from authenticating while focus
    ''' moves.
    ''' </summary>
    Public m_SuspendEvents As Boolean = False
    ''' <summary>
    ''' FormClosing cancels any close while this is False.
    ''' </summary>
    Private m_Close As Boolean = False
    ''' <summary>
    ''' Records whether the last key pressed in the password box or the lookup was Enter; any other
    ''' key clears it.
    ''' </summary>
    Private m_EnterKeyUsedOnPassword As Boolean = False


#End Region

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' Pre-fills the credentials for a silent login; Load performs the OK click once the form
    ''' loads.
    ''' </summary>
    Public Sub New(ByVal pUserName As String, ByVal pPassword As String)
        Me.New()
        TextEditUserName.Text = pUserName
        TextEditPassword.Text = pPassword
        m_SillentLogin = True
    End Sub

    ''' <summary>
    ''' Opens straight in account-client selection for a user who has already been authenticated.
    ''' </summary>
    Public Sub New(ByVal pUserAndAccountClient As Login.AuthenticatedUserAndAccountClients)
        Me.New()
        m_UserLoginID = pUserAndAccountClient.UserID
        PrepareFormForSelectingAccountClient(pUserAndAccountClient)

    End Sub
#End Region

#Region "Form Events"

    Private Sub LoginUserForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub


    ''' <summary>
    ''' The feedback text is saved here so that leaving PIN mode can restore it. With
    ''' IsUsingSpeedLogin set and no silent login, the form opens already in PIN mode.
    ''' </summary>
    Private Sub LoginUserForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_HelpTextOrig = LabelControlFeedback.Text
        SimpleLabelItemLogin.Image = My.Resources.realvista_database_primary_key_90
        If m_SillentLogin Then
            Visible = True
            SimpleButtonOk.PerformClick()
        Else
            If Settings.Enterprise.IsUsingSpeedLogin Then Me.ActivateOrDeactivateSpeedLogin()
        End If
    End Sub


#End Region

#Region "Private Procedures"


    ''' <summary>
    ''' Puts the form into its second step: credentials are locked, the department lookup is shown
    ''' and focused, and DoLogin now takes its lookup branch because the data source is no longer
    ''' Nothing.
    ''' </summary>
    Public Sub PrepareFormForSelectingAccountClient(ByVal pUserAndAccountClient As Login.AuthenticatedUserAndAccountClients)
        m_UserLoginID = pUserAndAccountClient.UserID
        Visible = True
        TextEditPassword.Enabled = False
        TextEditUserName.Enabled = False
        TextEditUserName.Text = pUserAndAccountClient.UserName
        ' A non-empty placeholder so that DoLogin's empty-password check passes while the real
        ' password is no longer needed.
        TextEditPassword.Text = "boguspassword"
        LayoutControlItemAccountClient.Visibility = LayoutVisibility.Always
        LayoutControlItemFeedback.Visibility = LayoutVisibility.Always
        LabelControlFeedback.Text = My.Resources.AskAccountClient
        BindLookupEdit(pUserAndAccountClient)
        LookUpEditAccountClient.Focus()
    End Sub

    ''' <summary>
    ''' Lists department and account-client names, and shows the department. No ValueMember is set;
    ''' DoLogin casts EditValue straight to AccountClientDepartments.
    ''' </summary>
    Private Sub BindLookupEdit(ByVal pUserAndAccountClient As Login.AuthenticatedUserAndAccountClients)
        LookUpEditAccountClient.Properties.Columns.Clear()
        LookUpEditAccountClient.Properties.Columns.Add(New LookUpColumnInfo("DepartmentName", Common.Resources.StringsRes.Department))
        LookUpEditAccountClient.Properties.Columns.Add(New LookUpColumnInfo("AccountClientName", Common.Resources.StringsRes.AccountClient))
        LookUpEditAccountClient.Properties.DataSource = pUserAndAccountClient.AccountClients
        LookUpEditAccountClient.Properties.DisplayMember = "DepartmentName"
    End Sub

    ''' <summary>
    ''' Returns True only when the session was completed and DialogResult set to OK; every other
    ''' path leaves feedback text and focus on the field that needs input. Drawing of Main stays
    ''' suspended until the Finally block.
    ''' </summary>
    Private Function DoLogin() As Boolean
        Using New PerformanceCounter("DoLogin")

            ResumeDrawing()
            SuspendDrawing(Main)
            Try
                ' In PIN mode the user name box is hidden, so only the PIN (password box) is
                ' required.
                If TextEditUserName.EditValue Is Nothing AndAlso Not m_UseSpeedLogin Then
                    m_UserLoginID = Integer.MinValue
                    LabelControlFeedback.Text = My.Resources.MissingUNameOrPwd
                    TextEditUserName.Focus()
                    Me.TextEditUserName.SelectAll()
                    Return False
                End If

                If TextEditPassword.EditValue Is Nothing = True Or _
                    (TextEditPassword.EditValue IsNot Nothing AndAlso TextEditPassword.EditValue.ToString.Length < 1) Then
                    m_UserLoginID = Integer.MinValue
                    LabelControlFeedback.Text = My.Resources.MissingUNameOrPwd
                    TextEditPassword.Focus()
                    TextEditPassword.SelectAll()
                    Return False
                End If
                LabelControlFeedback.Text = My.Resources.LogginInWait

                ' No lookup data source means the single-step path. AuthenticateUser usually ran
                ' already when focus left the password box, so it is called here only if the user
                ' ID is still the marker.
                If LookUpEditAccountClient.Properties.DataSource Is Nothing Then
                    'altrimenti e solo diretta
                    If m_UserLoginID = Integer.MinValue Then AuthenticateUser()
                    ' The data source check is repeated because AuthenticateUser may just have
                    ' bound the lookup for a user with several account clients. With zero clients
                    ' m_UserAccountClient is still Nothing and is passed on as such.
                    If m_UserLoginID <> Integer.MinValue AndAlso LookUpEditAccountClient.Properties.DataSource Is Nothing Then
                        Login.CompleteFormAuthenticationAndSetDepartment(Me.MdiParent, m_UserLoginID, m_UserAccountClient)

                        m_Close = True
                        DialogResult = System.Windows.Forms.DialogResult.OK

                    Else
                        ' The session is not completed on this click, and m_Close stays False.
                        ' With several departments, the department lookup appears first.
                        TextEditPassword.Focus()
                        TextEditPassword.SelectAll()
                    End If
                Else
                    'lo e se e autenticazione a passi e devi ciclare sulle accountclient 
                    If LookUpEditAccountClient.EditValue IsNot Nothing Then
                        Login.CompleteFormAuthenticationAndSetDepartment(Me.MdiParent, m_UserLoginID, CType(LookUpEditAccountClient.EditValue, Login.AccountClientDepartments))
                        m_Close = True
                        DialogResult = System.Windows.Forms.DialogResult.OK

                    Else
                        LabelControlFeedback.Text = My.Resources.AskAccountClient
                        LookUpEditAccountClient.Focus()
                    End If

                End If
                ' m_Close doubles as the result, so the caller closes the form only after a
                ' completed login.
                Return m_Close
            Finally
                ResumeDrawing(Main)
            End Try
        End Using

    End Function


#End Region

#Region "Buttons Events"
    Private Sub SimpleButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SimpleButtonOk.Click
        Try
            ' On success Close is allowed because DoLogin has set m_Close.
            If Not IsDisposed AndAlso DoLogin() Then Me.Close()
        Catch sqlexc As System.Data.SqlClient.SqlException
            ' Answering Yes rethrows the SQL error to the caller; No swallows it and leaves the
            ' dialog open for another attempt.
            If XtraMessageBox.Show(sqlexc.Message & vbCrLf & vbCrLf & Common.Resources.ErrorsRes.SendGenericExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                Throw sqlexc
            End If
        End Try
    End Sub

    Private Sub SimpleButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SimpleButtonCancel.Click

        If Not IsDisposed Then
            ' m_Close is set so FormClosing lets this close through; m_UseSpeedLogin is cleared
            ' before closing.
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            m_Close = True
            m_UseSpeedLogin = False
            Me.Close()
        End If
    End Sub
#End Region

#Region "Edit controls Events"
    Private Sub TextEditPassword_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditPassword.Enter
        TextEditPassword.SelectAll()
    End Sub


    Private Sub TextEditPassword_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextEditPassword.KeyDown, LookUpEditAccountClient.KeyDown
        ' The same handler serves the lookup, so Enter on either field arms the single-keypress
        ' login.
        If e.KeyCode = Keys.Enter Then m_EnterKeyUsedOnPassword = True Else m_EnterKeyUsedOnPassword = False
    End Sub

    ''' <summary>
    ''' The user name and password check runs here, before OK is pressed. In PIN mode the captured
    ''' PIN is tried instead.
    ''' </summary>
    Private Sub TextEditPassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditPassword.Leave
        Try
            If m_SuspendEvents Then Return
            If m_UseSpeedLogin Then
                SpeedLogin()
            Else
                AuthenticateUser()
                AllowSingleEntryKeyPressLogin()
            End If
        Catch sqlexc As System.Data.SqlClient.SqlException
            ' SQL errors from the credential check itself are absorbed by the general catch in
            ' AuthenticateUser, so this handler sees only those raised elsewhere in the call
            ' chain.
            If XtraMessageBox.Show(sqlexc.Message & vbCrLf & vbCrLf & Common.Resources.ErrorsRes.SendGenericExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                Throw sqlexc
            End If

        End Try
    End Sub

    Private Sub LookUpEditAccountClient_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookUpEditAccountClient.Leave
        Try
            AllowSingleEntryKeyPressLogin()
        Catch sqlexc As System.Data.SqlClient.SqlException
            If XtraMessageBox.Show(sqlexc.Message & vbCrLf & vbCrLf & Common.Resources.ErrorsRes.SendGenericExceptionToTorriTix, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                Throw sqlexc
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Lets Enter complete the login once an account client is known, either the single one found
    ''' by AuthenticateUser or a lookup selection. Example: the first qualifying Enter-leave sets
    ''' m_HasLoggedIn and calls DoLogin; if the form stays open, the next one only clears the flag.
    ''' </summary>
    Private Sub AllowSingleEntryKeyPressLogin()
        If m_UserAccountClient IsNot Nothing OrElse LookUpEditAccountClient.EditValue IsNot Nothing Then
            If m_EnterKeyUsedOnPassword Then
                'ti prermette invece di dover uscire due volte, deve uscire una volta sola
                If Not m_HasLoggedIn Then
                    m_HasLoggedIn = True
                    If DoLogin() Then Me.Close()
                Else
                    m_HasLoggedIn = False
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the server check only when both boxes have values and no user is authenticated yet.
    ''' Repeated Leave events therefore cost one call until a failure resets the ID.
    ''' </summary>
    Private Sub AuthenticateUser()
        Using New PerformanceCounter("AuthenticateUser")
            If TextEditUserName.EditValue IsNot Nothing AndAlso TextEditPassword.EditValue IsNot Nothing AndAlso m_UserLoginID = Integer.MinValue Then
                Try
                    ''altrimenti faccio le solite verifiche
                    Dim userAndAccountClients As Login.AuthenticatedUserAndAccountClients = Login.AuthenticateUserByUserNameAndPassword(TextEditUserName.EditValue.ToString, TextEditPassword.EditValue.ToString)
                    m_UserLoginID = userAndAccountClients.UserID
                    ' Zero clients leaves m_UserAccountClient untouched, one client is taken
                    ' directly, and two or more switch the form to the lookup.
                    Select Case userAndAccountClients.AccountClients.Count
                        Case 0
                        Case 1
                            'Direct access
                            m_UserAccountClient = userAndAccountClients.AccountClients.First
                        Case Else
                            PrepareFormForSelectingAccountClient(userAndAccountClients)
                    End Select
                Catch ex As Torritix.Security.Authentication.UserNameDoesNotExistException
                    m_UserLoginID = Integer.MinValue
                    LabelControlFeedback.Text = My.Resources.WrongUNameOrPwd
                    TextEditUserName.Focus()
                    TextEditUserName.SelectAll()
                Catch ex As Torritix.Security.Authentication.WrongUserPasswordException
                    m_UserLoginID = Integer.MinValue
                    LabelControlFeedback.Text = My.Resources.WrongUNameOrPwd
                    TextEditUserName.Focus()
                    TextEditUserName.SelectAll()
                Catch ex As Torritix.Security.Authentication.PassWordExpiredException
                    m_UserLoginID = Integer.MinValue
                    LabelControlFeedback.Text = My.Resources.PasswordExpired
                    TextEditUserName.Focus()
                    TextEditUserName.SelectAll()
                Catch ex As Exception
                    ' Any other failure, SQL errors included, is shown in a message box, and the
                    ' user is sent back to the user name box.
                    m_UserLoginID = Integer.MinValue
                    DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message)
                    LabelControlFeedback.Text = My.Resources.LoginFailure
                    TextEditUserName.Focus()
                    TextEditUserName.SelectAll()

                End Try
            End If
        End Using

    End Sub

#End Region

#Region "SpeedLogin: method and procedures"

    Private Sub LoginUserForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Settings.Enterprise.IsUsingSpeedLogin Then

            If m_UseSpeedLogin Then
                System.Console.WriteLine("LoginUserForm_KeyUp")
                m_SpeedLoginName = TextEditPassword.Text
                ' The caption shows one asterisk per typed character, so a four-digit PIN appears
                ' as four asterisks after the speed-login label.
                Text = My.Resources.SpeedLogin & ": " & New System.Text.StringBuilder(m_SpeedLoginName.Length).Insert(0, "*", m_SpeedLoginName.Length).ToString

            End If
        End If
    End Sub

    Private Sub LoginUserForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Marking the key handled when F12 toggles PIN mode or a PIN login succeeds stops the key
        ' from reaching the focused control.
        e.Handled = SpeedKeyHandler(e.KeyCode)
    End Sub

    ''' <summary>
    ''' F12 toggles PIN mode, and Enter in PIN mode tries the captured PIN. It returns True only
    ''' when the key changed the mode into PIN entry or logged in.
    ''' </summary>
    Private Function SpeedKeyHandler(ByVal pKey As Keys) As Boolean
        If Settings.Enterprise.IsUsingSpeedLogin Then
            If pKey = Keys.F12 Then
                Return ActivateOrDeactivateSpeedLogin()
            ElseIf pKey = Keys.Enter Then
                If m_UseSpeedLogin Then
                    ' PIN mode is left before the attempt, so a failure returns to the normal user
                    ' name and password layout with an error message.
                    m_UseSpeedLogin = False
                    Text = m_TextOrig
                    Main.HideWaitForm()
                    SpeedLogin()
                    m_SpeedLoginName = String.Empty
                    ' SpeedLogin sets m_HasLoggedIn only when the server returned an
                    ' account-client list, and it closes the form itself in that case.
                    If Not m_HasLoggedIn Then
                        Text = m_TextOrig
                        SimpleLabelItemLogin.Image = My.Resources.realvista_database_primary_key_90
                        LayoutControlItemUserName.Visibility = LayoutVisibility.Always
                        TextEditPassword.Text = String.Empty
                        TextEditUserName.Focus()
                        LayoutControlItemPassword.Text = m_PasswordCaption
                        LabelControlFeedback.Text = Common.Resources.ErrorsRes.UserPasswordIsWrong
                        Main.HideWaitForm()
                        Return False
                    Else
                        m_Close = True
                        Me.Close()
                        Return True
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Authenticates by the captured PIN and, on success, completes the session with the first
    ''' account client or Nothing, then closes with OK. If no account-client list comes back,
    ''' nothing changes.
    ''' </summary>
    Private Sub SpeedLogin()
        ' The initial empty string passes this check and is still sent to the server.
        If m_SpeedLoginName IsNot Nothing Then
            Dim userAndAccountclient As Torritix.Security.Authentication.Login.AuthenticatedUserAndAccountClients = Login.AuthenticateUserBySpeedLogin(m_SpeedLoginName)
            If userAndAccountclient.AccountClients IsNot Nothing Then
                m_UserAccountClient = userAndAccountclient.AccountClients.FirstOrDefault
                m_UserLoginID = userAndAccountclient.UserID
                m_HasLoggedIn = True
                Login.CompleteFormAuthenticationAndSetDepartment(Me.MdiParent, m_UserLoginID, m_UserAccountClient)

                m_Close = True
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub LoginUserForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not IsDisposed Then
            ' Clears the main form's speed-login flag once this dialog is on screen.
            If Main.SpeedLoginActivated Then Main.SpeedLoginActivated = False
        End If
    End Sub


    Private Sub LoginUserForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
       ' Blocks closing by the title bar or keyboard until OK succeeds or Cancel is clicked.
       e.Cancel = Not m_Close
    End Sub

    ''' <summary>
    ''' Returns True when PIN mode is switched on. The caption check keeps a second activation from
    ''' saving the speed-login caption over the original.
    ''' </summary>
    Private Function ActivateOrDeactivateSpeedLogin() As Boolean

        If Not m_UseSpeedLogin Then
            m_UseSpeedLogin = True
            If Text.IndexOf(My.Resources.SpeedLogin) = -1 Then
                m_TextOrig = Text
                Text = My.Resources.SpeedLogin & ": "
                SimpleLabelItemLogin.Image = My.Resources.realvista_mobile_numeric_keypad_90
                LabelControlFeedback.Text = My.Resources.SpeedLogin
                LayoutControlItemUserName.Visibility = LayoutVisibility.Never
                m_PasswordCaption = LayoutControlItemPassword.Text
                LayoutControlItemPassword.Text = "PIN:"
                TextEditPassword.Text = String.Empty
                TextEditPassword.Focus()
            End If
            Return True

        Else
            ' Switching PIN mode off also tries the PIN captured so far, so a valid PIN still logs
            ' in and closes the form.
            m_UseSpeedLogin = False
            Text = m_TextOrig
            LabelControlFeedback.Text = m_HelpTextOrig
            SimpleLabelItemLogin.Image = My.Resources.realvista_database_primary_key_90
            LayoutControlItemUserName.Visibility = LayoutVisibility.Always
            TextEditPassword.Text = String.Empty
            TextEditUserName.Focus()
            LayoutControlItemPassword.Text = m_PasswordCaption
            SpeedLogin()
            m_SpeedLoginName = String.Empty
            Return False
        End If

    End Function
#End Region


End Class
