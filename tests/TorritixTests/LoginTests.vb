Imports TorriTix.Data
Imports Torritix.Security
Imports Torritix.Security.Authentication
Imports Xunit

''' <summary>
''' The sign-in (TorritixJournalBase, Torritix.Security.Authentication.Login) against the seeded clinic database:
''' users admin/admin (PIN 11234) and user/user (PIN 22345), both in department 1 of account client 1.
''' </summary>
Public Class LoginTests

    ' A main window an earlier test made stays subscribed to the sign-in events; these tests sign in without one.
    Public Sub New()
        JournalTests.UseStandIn()
        JournalTests.DetachMainHandlerFromLogin()
    End Sub

    <Fact>
    Public Sub RightPasswordGivesUserAndDepartment()
        ' The admin credentials must yield exactly one department entry. Assert.Single fails if
        ' the seeded user is linked to none or to several, so adding links in the seed data breaks
        ' this test.
        Dim result = Login.AuthenticateUserByUserNameAndPassword("admin", "admin")
        Assert.Equal(1, result.UserID)
        Assert.Equal("admin", result.UserName)
        Dim department = Assert.Single(result.AccountClients)
        Assert.Equal(1, department.DepartmentId)
        Assert.Equal("Smådjur", department.DepartmentName)
        Assert.Equal("Torritix Djurklinik AB", department.AccountClientName)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' The password given is the other seeded user's. It must still be refused for admin, so
        ' the check compares against this user's own row and not against any stored password.
        Assert.Throws(Of WrongUserPasswordException)(Function() Login.AuthenticateUserByUserNameAndPassword("admin", "user"))
    End Sub

    <Fact>
    Public Sub UnknownUserIsRefused()
        ' An unknown name raises its own exception type, separate from a wrong password, so a
        ' caller can tell the two refusals apart.
        Assert.Throws(Of UserNameDoesNotExistException)(Function() Login.AuthenticateUserByUserNameAndPassword("nobody", "admin"))
    End Sub

    <Fact>
    Public Sub ExpiredPasswordIsRefused()
        ' First the expiry is set to a day in the past, which must refuse. Then it is moved 30
        ' days ahead, and the same credentials must pass. The Finally writes Nothing back even if
        ' an assertion throws, so the other tests see user 2 without an expiry.
        SetPasswordExpiry(2, Date.Now.AddDays(-1))
        Try
            Assert.Throws(Of PassWordExpiredException)(Function() Login.AuthenticateUserByUserNameAndPassword("user", "user"))
            SetPasswordExpiry(2, Date.Now.AddDays(30))
            Assert.Equal(2, Login.AuthenticateUserByUserNameAndPassword("user", "user").UserID)
        Finally
            SetPasswordExpiry(2, Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub SpeedLoginPinFindsItsUser()
        Dim result = Login.AuthenticateUserBySpeedLogin("22345")
        Assert.Equal(2, result.UserID)
        Assert.Equal(1, Assert.Single(result.AccountClients).DepartmentId)
        ' A PIN that matches no user does not throw, unlike the password path. The result comes
        ' back with AccountClients left as Nothing.
        Assert.Null(Login.AuthenticateUserBySpeedLogin("22346").AccountClients)
    End Sub

    <Fact>
    Public Sub SignInFillsSessionAndSignOutClearsIt()
        ' The lambda closes over this local, so each raise of the static event adds one to the
        ' count.
        Dim raised = 0
        Dim handler As EventHandler = Sub(s, e) raised += 1
        AddHandler Login.UserSuccessfullyAuthenticated, handler
        Try
            Dim result = Login.AuthenticateUserByUserNameAndPassword("user", "user")
            ' The event is expected to fire once here, after the department is completed. The
            ' earlier AuthenticateUserByUserNameAndPassword call is also inside the counting
            ' window, yet the count must still be exactly 1.
            Login.CompleteFormAuthenticationAndSetDepartment(Nothing, result.UserID, result.AccountClients.First())
            Assert.Equal(1, raised)
            Assert.Equal(2, User.UserId)
            Assert.Equal("Anna Andersson", User.UserFullName)
            Assert.Equal(1, User.DepartmentId)
            Assert.Equal(1, User.ClinicID)
            Assert.False(User.IsSystemAdministrator)
            ' LogOutUser must reset the static session to user 0. The Finally also calls
            ' User.SignOut, so a failed assertion does not leave user 2 signed in for the next
            ' test.
            Login.LogOutUser()
            Assert.Equal(0, User.UserId)
        Finally
            RemoveHandler Login.UserSuccessfullyAuthenticated, handler
            User.SignOut()
        End Try
    End Sub

    <Fact>
    Public Sub RoleRightOfRibbonGroupComesFromItsRole()
        Try
            ' A Nothing department still sets user 2 as the session user. The rights lookups below
            ' read their role from that session.
            Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
            Dim noDefault = Authorization.FormAccessEnum.NoDefault
            Assert.Equal(Authorization.FormAccessEnum.ViewOnly, Authorization.GetUsersFormAccessRights(Nothing, "RibbonPageGroupUsers", noDefault))
            Assert.Equal(Authorization.FormAccessEnum.FullAccess, Authorization.GetUsersFormAccessRights(Nothing, "RibbonPageGroupAbout", noDefault))
            ' A group name with no rights row returns whatever default is passed in, here
            ' NoDefault.
            Assert.Equal(noDefault, Authorization.GetUsersFormAccessRights(Nothing, "NoSuchGroup", noDefault))
        Finally
            Login.LogOutUser()
        End Try
    End Sub

    ''' <summary>
    ''' Uses its own data context and commits at once, so the next Login call sees the change.
    ''' Passing Nothing stores NULL, the value the Finally above restores.
    ''' </summary>
    Private Shared Sub SetPasswordExpiry(pUserId As Integer, pExpires As Date?)
        Using db As New TorriTixDataContext
            db.tbl_Users.Single(Function(u) u.col_ID = pUserId).col_PasswordExpires = pExpires
            db.SubmitChanges()
        End Using
    End Sub

End Class
