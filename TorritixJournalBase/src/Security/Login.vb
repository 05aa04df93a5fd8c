Imports System.Security.Cryptography
Imports Torritix.Data

Namespace Torritix.Security.Authentication

    ''' <summary>The user name is not one of tbl_User.</summary>
    Public Class UserNameDoesNotExistException
        Inherits Exception
        Public Sub New(pUserName As String)
            MyBase.New("The user name '" & pUserName & "' does not exist.")
        End Sub
    End Class

    ''' <summary>The password does not match the user's password.</summary>
    Public Class WrongUserPasswordException
        Inherits Exception
        Public Sub New(pUserName As String)
            MyBase.New("Wrong password for the user '" & pUserName & "'.")
        End Sub
    End Class

    ''' <summary>The user's password has expired (tbl_User.col_PasswordExpires has passed).</summary>
    Public Class PassWordExpiredException
        Inherits Exception
        Public Sub New(pUserName As String, pExpired As Date)
            MyBase.New("The password of the user '" & pUserName & "' expired " & pExpired.ToString("g") & ".")
        End Sub
    End Class

    ''' <summary>
    ''' Signs users in and out: checks a user name and password (or a speed-login PIN) against the clinic database,
    ''' gives the account clients and departments the user works for, fills the session (Torritix.Security.User) and
    ''' tells the program (UserSuccessfullyAuthenticated, UserLoggedOut).
    ''' </summary>
    Public NotInheritable Class Login

        ''' <summary>What InitiateUserLogin could do without asking the user.</summary>
        Public Enum AuthenticationResponse
            ''' <summary>The user was signed in from the Windows account; no dialog is needed.</summary>
            Authenticated = 0
            ''' <summary>The user signs in with the login dialog (user name and password).</summary>
            SingleAccount = 1
            ''' <summary>The Windows account was found but works for several departments: the user must pick one.</summary>
            Failed = 2
        End Enum

        ''' <summary>An account client and department the user may sign in to.</summary>
        Public Class AccountClientDepartments
            Public Property AccountClientId As Integer
            Public Property AccountClientName As String
            Public Property DepartmentId As Integer
            Public Property DepartmentName As String
            Public Overrides Function ToString() As String
                Return DepartmentName
            End Function
        End Class

        ''' <summary>An authenticated user with the account clients and departments he may sign in to.</summary>
        Public Class AuthenticatedUserAndAccountClients
            Public Property UserID As Integer
            Public Property UserName As String
            ''' <summary>Nothing when the user could not be authenticated (speed login with an unknown PIN).</summary>
            Public Property AccountClients As List(Of AccountClientDepartments)
        End Class

        Public Shared Event UserSuccessfullyAuthenticated As EventHandler
        Public Shared Event UserLoggedOut As EventHandler
        ''' <summary>Raised after the sign-in of a user who has no password yet, so that he sets his account up.</summary>
        Public Shared Event ShowTheNewUserHisAccountForm(pUserId As Integer)

        Shared Sub New()
            If User.Layouts Is Nothing Then User.Layouts = New UserLayouts()
            If User.ApplicationState Is Nothing Then User.ApplicationState = New UserApplicationState()
        End Sub

        Private Sub New()
        End Sub

#Region "Authentication"

        ''' <summary>
        ''' Checks the user name and password against tbl_User (col_PasswordHash, "PBKDF2$iterations$salt$hash").
        ''' Throws UserNameDoesNotExistException, WrongUserPasswordException or PassWordExpiredException.
        ''' </summary>
        Public Shared Function AuthenticateUserByUserNameAndPassword(pUserName As String, pPassword As String) As AuthenticatedUserAndAccountClients
            Dim name = If(pUserName, String.Empty).Trim()
            Using db As New TorriTixDataContext()
                Dim lowerName = name.ToLowerInvariant()
                Dim aUser = (From u In db.GetTable(Of tbl_User)() Where u.col_UserName.ToLower() = lowerName).FirstOrDefault()
                If aUser Is Nothing Then Throw New UserNameDoesNotExistException(name)
                If Not PasswordMatches(If(pPassword, String.Empty), aUser.col_PasswordHash) Then Throw New WrongUserPasswordException(name)
                If aUser.col_PasswordExpires.HasValue AndAlso aUser.col_PasswordExpires.Value <= Now Then
                    Throw New PassWordExpiredException(name, aUser.col_PasswordExpires.Value)
                End If
                Return New AuthenticatedUserAndAccountClients With {.UserID = aUser.col_ID, .UserName = aUser.col_UserName, .AccountClients = AccountClientsOf(db, aUser.col_ID, Nothing)}
            End Using
        End Function

        ''' <summary>
        ''' The user whose speed-login PIN (tbl_UserAccountClient.col_SpeedLogin, stored encrypted) is pPin, with the one
        ''' account client and department of that PIN. An unknown PIN gives AccountClients = Nothing.
        ''' </summary>
        Public Shared Function AuthenticateUserBySpeedLogin(pPin As String) As AuthenticatedUserAndAccountClients
            Dim result As New AuthenticatedUserAndAccountClients
            If String.IsNullOrEmpty(pPin) Then Return result
            Dim cipher = Encryption.Encrypt(pPin, Algorithm.RSA)
            Using db As New TorriTixDataContext()
                Dim link = (From uac In db.GetTable(Of tbl_UserAccountClient)() Where uac.col_SpeedLogin = cipher).FirstOrDefault()
                If link Is Nothing Then Return result
                Dim aUser = (From u In db.GetTable(Of tbl_User)() Where u.col_ID = link.col_RefUserID).FirstOrDefault()
                If aUser Is Nothing Then Return result
                result.UserID = aUser.col_ID
                result.UserName = aUser.col_UserName
                result.AccountClients = AccountClientsOf(db, aUser.col_ID, link.col_ID)
            End Using
            Return result
        End Function

        ''' <summary>
        ''' The user of the Windows account (tbl_User.col_IsLdapUser = 1 and col_UserLdapName = DOMAIN\name or name), with
        ''' his account clients. Throws UserNameDoesNotExistException when no user has that account.
        ''' </summary>
        Public Shared Function AuthenticateUserByLDAP() As AuthenticatedUserAndAccountClients
            Dim shortName = Environment.UserName.ToLowerInvariant()
            Dim fullName = (Environment.UserDomainName & "\" & Environment.UserName).ToLowerInvariant()
            Using db As New TorriTixDataContext()
                Dim aUser = (From u In db.GetTable(Of tbl_User)()
                             Where u.col_IsLdapUser = 1 AndAlso (u.col_UserLdapName.ToLower() = fullName OrElse u.col_UserLdapName.ToLower() = shortName)).FirstOrDefault()
                If aUser Is Nothing Then Throw New UserNameDoesNotExistException(fullName)
                Return New AuthenticatedUserAndAccountClients With {.UserID = aUser.col_ID, .UserName = aUser.col_UserName, .AccountClients = AccountClientsOf(db, aUser.col_ID, Nothing)}
            End Using
        End Function

        ''' <summary>True when the enterprise signs users in with their Windows (directory) account.</summary>
        Public Shared Function IsUsingWindowsAuthentication(pMain As Form) As Boolean
            Return Torritix.AppConfig.Settings.Enterprise.IsUsingLdap
        End Function

        ''' <summary>
        ''' Starts a sign-in for the main window. With Windows authentication the user of the Windows account is signed in
        ''' at once when he works for one department (Authenticated), or must pick one (Failed); otherwise, or when the
        ''' Windows account is nobody's, the login dialog is needed (SingleAccount).
        ''' </summary>
        Public Shared Function InitiateUserLogin(pMain As Form) As AuthenticationResponse
            If Not IsUsingWindowsAuthentication(pMain) Then Return AuthenticationResponse.SingleAccount
            Dim windowsUser As AuthenticatedUserAndAccountClients
            Try
                windowsUser = AuthenticateUserByLDAP()
            Catch ex As UserNameDoesNotExistException
                Return AuthenticationResponse.SingleAccount
            End Try
            If windowsUser.AccountClients.Count > 1 Then Return AuthenticationResponse.Failed
            CompleteFormAuthenticationAndSetDepartment(pMain, windowsUser.UserID, windowsUser.AccountClients.FirstOrDefault())
            Return AuthenticationResponse.Authenticated
        End Function

        Private Shared Function AccountClientsOf(db As TorriTixDataContext, pUserId As Integer, pUserAccountClientId As Integer?) As List(Of AccountClientDepartments)
            Dim links = (From uac In db.GetTable(Of tbl_UserAccountClient)()
                         Where uac.col_RefUserID = pUserId
                         Order By uac.col_ID
                         Select uac.col_ID, uac.col_AccountClientID, uac.col_DepartmentID).ToList()
            If pUserAccountClientId.HasValue Then links = links.Where(Function(l) l.col_ID = pUserAccountClientId.Value).ToList()
            Dim accountClientIds = links.Select(Function(l) l.col_AccountClientID).Distinct().ToList()
            Dim departmentIds = links.Select(Function(l) l.col_DepartmentID).Distinct().ToList()
            Dim accountClientNames = (From ac In db.GetTable(Of tbl_AccountClient)() Where accountClientIds.Contains(ac.col_ID) Select ac.col_ID, ac.col_Name).ToDictionary(Function(a) a.col_ID, Function(a) a.col_Name)
            Dim departmentNames = (From d In db.GetTable(Of tbl_Department)() Where departmentIds.Contains(d.col_ID) Select d.col_ID, d.col_Department).ToDictionary(Function(d) d.col_ID, Function(d) d.col_Department)
            Return links.Select(Function(l) New AccountClientDepartments With {
                .AccountClientId = l.col_AccountClientID,
                .AccountClientName = If(accountClientNames.ContainsKey(l.col_AccountClientID), accountClientNames(l.col_AccountClientID), String.Empty),
                .DepartmentId = l.col_DepartmentID,
                .DepartmentName = If(departmentNames.ContainsKey(l.col_DepartmentID), departmentNames(l.col_DepartmentID), String.Empty)}).ToList()
        End Function

        ''' <summary>True when pPassword gives the stored "PBKDF2$iterations$salt$hash" (Rfc2898DeriveBytes, SHA1).</summary>
        Private Shared Function PasswordMatches(pPassword As String, pStoredHash As String) As Boolean
            If String.IsNullOrEmpty(pStoredHash) Then Return False
            Dim parts = pStoredHash.Split("$"c)
            Dim expected = Convert.FromBase64String(parts(3))
            Using kdf As New Rfc2898DeriveBytes(pPassword, Convert.FromBase64String(parts(2)), CInt(parts(1)))
                Return kdf.GetBytes(expected.Length).SequenceEqual(expected)
            End Using
        End Function

#End Region

#Region "Sign in, sign out"

        ''' <summary>
        ''' Signs the authenticated user in to the account client and department (his first one when Nothing): fills the
        ''' session and raises UserSuccessfullyAuthenticated (and ShowTheNewUserHisAccountForm for a user without password).
        ''' </summary>
        Public Shared Sub CompleteFormAuthenticationAndSetDepartment(pMdiParent As Form, pUserId As Integer, pAccountClient As AccountClientDepartments)
            Dim isNewUser As Boolean
            Using db As New TorriTixDataContext()
                Dim aUser = (From u In db.GetTable(Of tbl_User)() Where u.col_ID = pUserId).FirstOrDefault()
                If aUser Is Nothing Then Throw New UserNameDoesNotExistException(pUserId.ToString())
                If pAccountClient Is Nothing Then pAccountClient = AccountClientsOf(db, pUserId, Nothing).FirstOrDefault()
                Dim accountClient = If(pAccountClient, New AccountClientDepartments With {.AccountClientName = String.Empty, .DepartmentName = String.Empty})
                Dim clinicId = 0
                Dim clinicName = String.Empty
                If accountClient.DepartmentId <> 0 Then
                    clinicId = (From d In db.GetTable(Of tbl_Department)() Where d.col_ID = accountClient.DepartmentId Select d.col_ClinicID).FirstOrDefault()
                    clinicName = Torritix.Common.CryptHelper.fPviDecrypt((From c In db.GetTable(Of tbl_Clinic)() Where c.col_ID = clinicId Select c.col_Name).FirstOrDefault())
                End If
                Dim isAdministrator = False
                If aUser.col_UserRoleNameID.HasValue Then
                    Dim roleId = aUser.col_UserRoleNameID.Value
                    isAdministrator = (From r In db.GetTable(Of tbl_UserRoleName)() Where r.col_ID = roleId Select r.col_IsSystemAdministrator).FirstOrDefault().GetValueOrDefault() <> 0
                End If

                User.SignIn(aUser.col_ID, aUser.col_UserName, aUser.col_Name, accountClient.AccountClientId, accountClient.AccountClientName,
                            accountClient.DepartmentId, accountClient.DepartmentName, clinicId, clinicName)
                User.UserLanguageCode = If(aUser.col_LanguageCode, String.Empty)
                User.IsSystemAdministrator = isAdministrator
                User.IsLdapUse = aUser.col_IsLdapUser.GetValueOrDefault()
                If aUser.col_ShowBarItems.HasValue Then User.ShowBarItems = CType(aUser.col_ShowBarItems.Value, User.ShowBarItemsMode)
                isNewUser = String.IsNullOrEmpty(aUser.col_PasswordHash)
            End Using
            Torritix.Security.Authorization.FormAccessRights.Reset()
            RaiseEvent UserSuccessfullyAuthenticated(Nothing, EventArgs.Empty)
            If isNewUser Then RaiseEvent ShowTheNewUserHisAccountForm(pUserId)
        End Sub

        ''' <summary>Ends the session of the signed-in user and raises UserLoggedOut.</summary>
        Public Shared Sub LogOutUser()
            User.SignOut()
            Torritix.Security.Authorization.FormAccessRights.Reset()
            RaiseEvent UserLoggedOut(Nothing, EventArgs.Empty)
        End Sub

#End Region

    End Class

End Namespace
