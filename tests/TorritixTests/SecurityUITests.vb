Imports System.Reflection
Imports System.Windows.Forms
Imports TorriTix.Data
Imports Torritix.Security
Imports Torritix.Security.Authentication
Imports Torritix.Security.UI
Imports Xunit

''' <summary>
''' The login and security screens (004) through their own code against the seeded clinic database (admin/admin, user/user).
''' </summary>
Public Class SecurityUITests

    ' A main window an earlier test made stays subscribed to the sign-in events; these tests sign in without one.
    Public Sub New()
        JournalTests.DetachMainHandlerFromLogin()
    End Sub

    Private Shared Function Ctl(pForm As Form, pName As String) As Object
        Return pForm.GetType().GetProperty(pName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(pForm)
    End Function

    <Fact>
    Public Sub LoginFormSignsInWithNameAndPassword()
        Using f As New LoginUserForm
            f.Show()
            Ctl(f, "TextEditUserName").EditValue = "admin"
            Ctl(f, "TextEditPassword").EditValue = "wrong"
            Ctl(f, "SimpleButtonOk").PerformClick()
            Assert.Equal(0, User.UserId)
            Assert.False(f.IsDisposed)
            Ctl(f, "TextEditPassword").EditValue = "admin"
            Ctl(f, "SimpleButtonOk").PerformClick()
            Ctl(f, "SimpleButtonOk").PerformClick()
            Try
                Assert.Equal(1, User.UserId)
                Assert.Equal(1, User.DepartmentId)
            Finally
                Login.LogOutUser()
            End Try
        End Using
    End Sub

    ''' <summary>Answers every message box the screen shows with pAnswer (OK when it has no such button) and keeps its texts.</summary>
    Private Shared Function AnswerBoxes(pAnswer As DialogResult, pSeen As List(Of String)) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If fm.GetType().Name <> "XtraMessageBoxForm" Then Continue For
                                   Dim all = Descendants(fm)
                                   pSeen.Add(String.Join(" ", all.OfType(Of Label).Select(Function(l) l.Text)))
                                   Dim buttons = all.OfType(Of Button).ToList()
                                   Dim b = If(buttons.FirstOrDefault(Function(x) x.DialogResult = pAnswer), buttons.First(Function(x) x.DialogResult = DialogResult.OK))
                                   b.PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Descendants(pControl As Control) As List(Of Control)
        Dim result As New List(Of Control)
        For Each c As Control In pControl.Controls
            result.Add(c)
            result.AddRange(Descendants(c))
        Next
        Return result
    End Function

    <Fact>
    Public Sub RoleIsAddedDuplicatedAndNotDeletedWhileUsersHoldIt()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
        Dim seen As New List(Of String)
        Dim answering = AnswerBoxes(DialogResult.Yes, seen)
        Try
            Using f As New UserRoleAccessControlForm
                f.Show()
                Ctl(f, "BarButtonItemNew").PerformClick()
                Ctl(f, "TextEditNewName").EditValue = "Test role"
                Ctl(f, "BarButtonItemSave").PerformClick()
                Ctl(f, "BarButtonItemDuplicate").PerformClick()
                Dim bs = CType(Ctl(f, "bsUserRoleNames"), BindingSource)
                Ctl(f, "LookUpEditUserRoleName").EditValue = bs.Cast(Of tbl_UserRoleName).Single(Function(r) r.col_UserRoleName = "Reception")
                Ctl(f, "BarButtonItemDelete").PerformClick()
            End Using
            Assert.Contains(seen, Function(t) t.Contains(Torritix.Common.Resources.StringsRes.SelectedRoleInUseCannotBeDeleted))
            Using db As New TorriTixDataContext
                Dim names = db.tbl_UserRoleNames.Select(Function(r) r.col_UserRoleName).ToList()
                Assert.Contains("Reception", names)
                Assert.Contains("Test role", names)
                Assert.Contains("Test role (" & Torritix.Common.Resources.GlossaryRes.Copy & ")", names)
            End Using
        Finally
            answering.Stop()
            Using db As New TorriTixDataContext
                Dim made = db.tbl_UserRoleNames.Where(Function(r) r.col_UserRoleName.StartsWith("Test role")).ToList()
                db.tbl_UserRolesFormAccessRights.DeleteAllOnSubmit(made.SelectMany(Function(r) r.tbl_UserRolesFormAccessRights))
                db.tbl_UserRoleNames.DeleteAllOnSubmit(made)
                db.SubmitChanges()
            End Using
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub SpeedLoginPinMustStartWithUserId()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
        Try
            Using db As New TorriTixDataContext
                Dim row = db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2)
                row.DecryptedSpeedLogin = "12345"
                Assert.ThrowsAny(Of Exception)(Sub() db.SubmitChanges())
            End Using
            Using db As New TorriTixDataContext
                Assert.Equal("22345", db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2).DecryptedSpeedLogin)
            End Using
        Finally
            Login.LogOutUser()
        End Try
    End Sub

End Class
