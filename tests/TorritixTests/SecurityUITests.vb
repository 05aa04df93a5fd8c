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
        JournalTests.UseStandIn()
        JournalTests.DetachMainHandlerFromLogin()
    End Sub

    ''' <summary>
    ''' Returns the control as Object, so calls such as EditValue and PerformClick on the result are
    ''' late-bound. That requires Option Strict Off in this file.
    ''' </summary>
    Private Shared Function Ctl(pForm As Form, pName As String) As Object
        Return pForm.GetType().GetProperty(pName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(pForm)
    End Function

    <Fact>
    Public Sub LoginFormSignsInWithNameAndPassword()
        Using f As New LoginUserForm
            f.Show()
            ' A wrong password must leave UserId at 0 and the form still open.
            Ctl(f, "TextEditUserName").EditValue = "admin"
            Ctl(f, "TextEditPassword").EditValue = "wrong"
            Ctl(f, "SimpleButtonOk").PerformClick()
            Assert.Equal(0, User.UserId)
            Assert.False(f.IsDisposed)
            ' As typed, then OK pressed with the mouse: the press takes the focus (the field's Leave), then the click.
            Ctl(f, "TextEditPassword").Focus()
            Ctl(f, "TextEditPassword").EditValue = "admin"
            Ctl(f, "SimpleButtonOk").Focus()
            Ctl(f, "SimpleButtonOk").PerformClick()
            Try
                ' The second OK press signs in user 1 with department 1.
                Assert.Equal(1, User.UserId)
                Assert.Equal(1, User.DepartmentId)
            Finally
                ' LogOutUser runs in Finally so the next test starts signed out.
                Login.LogOutUser()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TabInTheLoginGoesFromUserNameToPasswordToOk()
        Using f As New LoginUserForm
            f.Show()
            Ctl(f, "TextEditUserName").Focus()
            For Each name In {"TextEditPassword", "SimpleButtonOk"}
                ' The Tab key as the message loop hands it to the focused control.
                Dim focused = JournalTests.Descendants(f).First(Function(c) c.Focused)
                ' &H100 is WM_KEYDOWN, with Keys.Tab as wParam. PreProcessMessage runs the form's
                ' dialog-key handling, which moves the focus on in tab order.
                Dim tab = Message.Create(focused.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)
                focused.PreProcessMessage(tab)
                ' ContainsFocus also counts focus held by a child inside the named editor. The
                ' name passed as the message shows which step failed.
                Assert.True(CType(Ctl(f, name), Control).ContainsFocus, name)
            Next
        End Using
    End Sub

    ''' <summary>Answers every message box the screen shows with pAnswer (OK when it has no such button) and keeps its texts.</summary>
    Friend Shared Function AnswerBoxes(pAnswer As DialogResult, pSeen As List(Of String)) As Timer
        ' The timer runs until the caller stops it. Each tick copies OpenForms with ToList,
        ' because a clicked button closes its box and would change the collection being
        ' enumerated. First throws when a box has neither the pAnswer button nor OK.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If fm.GetType().Name <> "XtraMessageBoxForm" Then Continue For
                                   Dim all = JournalTests.Descendants(fm)
                                   pSeen.Add(String.Join(" ", all.OfType(Of Label).Select(Function(l) l.Text)))
                                   Dim buttons = all.OfType(Of Button).ToList()
                                   Dim b = If(buttons.FirstOrDefault(Function(x) x.DialogResult = pAnswer), buttons.First(Function(x) x.DialogResult = DialogResult.OK))
                                   b.PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Signed in, opens Roles And Access, saves a new role of this name and hands on the form and the texts of the
    ''' message boxes, which are answered with pAnswer. The roles whose names start with it are deleted after.
    ''' </summary>
    Private Shared Sub WithNewRole(pName As String, pAnswer As DialogResult, pAction As Action(Of UserRoleAccessControlForm, List(Of String)))
        ' Signs in user 1 without the login dialog, as the screen must be opened signed in.
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
        Dim seen As New List(Of String)
        ' Answering starts before the form is shown, so boxes raised while loading or saving are
        ' answered too.
        Dim answering = AnswerBoxes(pAnswer, seen)
        Try
            Using f As New UserRoleAccessControlForm
                f.Show()
                ' New, then a name, then Save, so every action receives a role that is already
                ' stored.
                Ctl(f, "BarButtonItemNew").PerformClick()
                Ctl(f, "TextEditNewName").EditValue = pName
                Ctl(f, "BarButtonItemSave").PerformClick()
                pAction(f, seen)
            End Using
        Finally
            ' The Finally deletes every role whose name starts with pName, which also removes the
            ' copies that Duplicate names "pName (Copy)". The roles' rights are queued for
            ' deletion with them and submitted in one call.
            answering.Stop()
            Using db As New TorriTixDataContext
                Dim made = db.tbl_UserRoleNames.Where(Function(r) r.col_UserRoleName.StartsWith(pName)).ToList()
                db.tbl_UserRolesFormAccessRights.DeleteAllOnSubmit(made.SelectMany(Function(r) r.tbl_UserRolesFormAccessRights))
                db.tbl_UserRoleNames.DeleteAllOnSubmit(made)
                db.SubmitChanges()
            End Using
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub RoleIsAddedDuplicatedAndNotDeletedWhileUsersHoldIt()
        ' Yes answers any confirmation, including the delete prompt.
        WithNewRole("Test role", DialogResult.Yes,
                    Sub(f, seen)
                        Ctl(f, "BarButtonItemDuplicate").PerformClick()
                        Dim bs = CType(Ctl(f, "bsUserRoleNames"), BindingSource)
                        ' Selects the seeded Reception role, which users hold. The delete must be
                        ' refused with the in-use message and leave Reception, the new role and
                        ' its copy stored.
                        Ctl(f, "LookUpEditUserRoleName").EditValue = bs.Cast(Of tbl_UserRoleName).Single(Function(r) r.col_UserRoleName = "Reception")
                        Ctl(f, "BarButtonItemDelete").PerformClick()
                        Assert.Contains(seen, Function(t) t.Contains(Torritix.Common.Resources.StringsRes.SelectedRoleInUseCannotBeDeleted))
                        Using db As New TorriTixDataContext
                            Dim names = db.tbl_UserRoleNames.Select(Function(r) r.col_UserRoleName).ToList()
                            Assert.Contains("Reception", names)
                            Assert.Contains("Test role", names)
                            Assert.Contains("Test role (" & Torritix.Common.Resources.GlossaryRes.Copy & ")", names)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub SpeedLoginPinMustStartWithUserId()
        ' Signs in user 2, whose account row the test edits.
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
        Try
            Using db As New TorriTixDataContext
                Dim row = db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2)
                ' A pin that does not start with the user id 2 must make SubmitChanges throw. A
                ' fresh context then reads the seeded value, unchanged.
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

    <Fact>
    Public Sub ConsentIsAddedAndDeactivatedInDesignerMode()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
        Try
            Using f As New ConsentDetailsForm
                f.Show()
                Dim view = CType(Ctl(f, "GridViewConsents"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' The parameterless constructor opens the consent designer. UpdateCurrentRow posts
                ' the added row, which is then stored at once as active.
                Ctl(f, "BarButtonItemAdd").PerformClick()
                view.SetRowCellValue(view.FocusedRowHandle, "Title", "Test consent")
                view.SetRowCellValue(view.FocusedRowHandle, "AcceptancePrompt", "I agree.")
                view.SetRowCellValue(view.FocusedRowHandle, "Content", "Photos of the animal.")
                view.SetRowCellValue(view.FocusedRowHandle, "Active", True)
                Assert.True(view.UpdateCurrentRow())
                Using db As New TorriTixDataContext
                    Assert.True(db.tbl_Consents.Single(Function(c) c.col_Title = "Test consent").col_Active)
                End Using
                ' Clearing Active and posting again must deactivate the stored row, checked after
                ' the form is disposed.
                view.SetRowCellValue(view.FocusedRowHandle, "Active", False)
                Assert.True(view.UpdateCurrentRow())
            End Using
            Using db As New TorriTixDataContext
                Assert.False(db.tbl_Consents.Single(Function(c) c.col_Title = "Test consent").col_Active)
            End Using
        Finally
            DeleteTestConsents()
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub CustomerResponseIsRecordedAndPrinted()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
        ' The consent is inserted directly through ConsentService, and its id is kept to find the
        ' grid row and the stored answer.
        Dim consentId = ConsentService.Instance.InsertConsent(New Consent With {.Title = "Test consent", .AcceptancePrompt = "I agree.", .Content = "Photos.", .Active = True})
        Dim before = Application.OpenForms.Count
        Try
            ' The form is opened for customer 2, which the stored answer's col_CustomerID must
            ' match.
            Using f As New ConsentDetailsForm(2)
                f.Show()
                Dim view = CType(Ctl(f, "GridViewConsents"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' Row handles 0 to RowCount minus 1 are searched for the row of the new consent.
                view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(Function(h) CType(view.GetRow(h), CustomerConsent).ConsentId = consentId)
                view.FocusedColumn = CType(Ctl(f, "GridColumnResponseType"), DevExpress.XtraGrid.Columns.GridColumn)
                view.ShowEditor()
                view.ActiveEditor.EditValue = CInt(Torritix.Common.DevTypes.ConsentResponse.Yes)
                Ctl(f, "BarButtonItemPrintConsents").PerformClick()
                ' Printing must leave exactly two more open forms than before the test.
                Assert.Equal(before + 2, Application.OpenForms.Count)
            End Using
            Using db As New TorriTixDataContext
                Dim answer = db.tbl_CustomerConsents.Single(Function(cc) cc.col_ConsentID = consentId)
                Assert.Equal(2, answer.col_CustomerID)
                Assert.Equal(CInt(Torritix.Common.DevTypes.ConsentResponse.Yes), answer.col_ResponseType)
            End Using
        Finally
            ' Skip(before) closes the forms opened during the test, relying on OpenForms listing
            ' them after the earlier ones.
            For Each preview In Application.OpenForms.Cast(Of Form).Skip(before).ToList()
                preview.Close()
            Next
            DeleteTestConsents()
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub SpeedLoginPinIsSavedThroughTheFormAndAForeignOneRefused()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
        Dim seen As New List(Of String)
        Dim answering = AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New SpeedLoginDefinitionForm
                f.Show()
                Dim view = CType(Ctl(f, "GridViewUserAccountClient"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' Typed into the cell's editor, still open when Save is pressed.
                view.FocusedColumn = CType(Ctl(f, "gcSpeedLogin"), DevExpress.XtraGrid.Columns.GridColumn)
                view.ShowEditor()
                view.ActiveEditor.Text = "12399"
                Ctl(f, "BarButtonItemSave").PerformClick()
                ' The refusal text is the resource message formatted with user id 2.
                Assert.Contains(seen, Function(t) t.Contains(String.Format(Torritix.Common.Resources.StringsRes.SpeedloginsMustStartWithUserID, 2)))
                ' A pin starting with 2 set directly in the row must then be saved.
                view.SetRowCellValue(0, "DecryptedSpeedLogin", "29988")
                Ctl(f, "BarButtonItemSave").PerformClick()
            End Using
            Using db As New TorriTixDataContext
                Assert.Equal("29988", db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2).DecryptedSpeedLogin)
            End Using
        Finally
            answering.Stop()
            Using db As New TorriTixDataContext
                ' The Finally puts back the seeded pin that other tests expect.
                db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2).DecryptedSpeedLogin = "22345"
                db.SubmitChanges()
            End Using
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub SharedLayoutIsSavedWithItsTitle()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 1, Nothing)
        Dim id As Integer? = Nothing
        Try
            ' The grid's name becomes the end of the saved setting's key.
            Using host As New Form, grid As New DevExpress.XtraGrid.GridControl With {.Name = "GridTest"}
                host.Controls.Add(grid)
                Using f As New SaveCustomControlLayoutForm(grid, host)
                    f.Show()
                    ' A save with no title must store nothing, so SavedLayoutID stays Nothing.
                    Ctl(f, "SimpleButtonSave").PerformClick()
                    Assert.Null(f.SavedLayoutID)
                    Ctl(f, "TextEditTitle").EditValue = "Test layout"
                    Ctl(f, "MemoEditDescription").EditValue = "Wide columns"
                    Ctl(f, "CheckEditShared").Checked = True
                    Ctl(f, "SimpleButtonSave").PerformClick()
                    id = f.SavedLayoutID
                End Using
            End Using
            Using db As New TorriTixDataContext
                Dim row = db.GetTable(Of tbl_UserSetting)().Single(Function(s) s.col_ID = id.Value)
                ' A shared layout is stored with col_UserID 0, and its value holds the title.
                Assert.Equal(0, row.col_UserID)
                Assert.EndsWith(":GridTest", row.col_Key)
                Assert.Contains("Test layout", row.col_Value.ToString())
            End Using
        Finally
            ' Only a layout that was actually saved is deleted.
            If id.HasValue Then
                Using db As New TorriTixDataContext
                    db.GetTable(Of tbl_UserSetting)().DeleteAllOnSubmit(db.GetTable(Of tbl_UserSetting)().Where(Function(s) s.col_ID = id.Value))
                    db.SubmitChanges()
                End Using
            End If
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub LogOutWarningCountsDownAndAnswersOkOrCancel()
        Using f As New LogOutUserWarningForm
            f.Show()
            Dim label = CType(Ctl(f, "LabelControlLogOutMessage"), Control)
            ' Pumps messages for at most 5 seconds until the countdown label contains 29, so a
            ' countdown that never moves fails the assertion instead of hanging.
            Dim due = Date.Now.AddSeconds(5)
            While Not label.Text.Contains("29") AndAlso Date.Now < due
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Assert.Contains("29", label.Text)
            Ctl(f, "SimpleButtonCancel").PerformClick()
            ' Cancel and Log out now set DialogResult to Cancel and OK.
            Assert.Equal(DialogResult.Cancel, f.DialogResult)
        End Using
        Using f As New LogOutUserWarningForm
            f.Show()
            Ctl(f, "SimpleButtonLogOutNow").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub RoleIsGivenNoAccessAndSaved()
        WithNewRole("Test no access", DialogResult.OK,
                    Sub(f, seen)
                        Dim view = CType(Ctl(f, "GridViewRolePermissions"), DevExpress.XtraGrid.Views.Grid.GridView)
                        ' AddNewRow fills the group and a NoAccess permission, and
                        ' UpdateCurrentRow posts it before Save.
                        view.AddNewRow()
                        view.SetRowCellValue(view.FocusedRowHandle, "col_MenuGroupName", "RibbonPageGroupBackup")
                        view.SetRowCellValue(view.FocusedRowHandle, "col_AccessPermissionID", CInt(Authorization.FormAccessEnum.NoAccess))
                        Assert.True(view.UpdateCurrentRow())
                        Ctl(f, "BarButtonItemSave").PerformClick()
                        Using db As New TorriTixDataContext
                            Dim right = db.tbl_UserRolesFormAccessRights.Single(Function(r) r.tbl_UserRoleName.col_UserRoleName = "Test no access")
                            Assert.Equal("RibbonPageGroupBackup", right.col_MenuGroupName)
                            Assert.Equal(Authorization.FormAccessEnum.NoAccess, CType(right.col_AccessPermissionID, Authorization.FormAccessEnum))
                            ' The stored permission id must exist among the ProtectionLevel enum
                            ' values, and no message box may appear.
                            Assert.Contains(db.tbl_EnumValues, Function(e) e.col_EnumType = "ProtectionLevel" AndAlso e.col_ID = right.col_AccessPermissionID)
                        End Using
                        Assert.Empty(seen)
                    End Sub)
    End Sub

    <Fact>
    Public Sub RightsAddedOneAtATimeAfterASaveAreEachSaved()
        WithNewRole("Test three rights", DialogResult.OK,
                    Sub(f, seen)
                        Dim view = CType(Ctl(f, "GridViewRolePermissions"), DevExpress.XtraGrid.Views.Grid.GridView)
                        For Each group In {"RibbonPageGroupCustomerRecords", "RibbonPageGroupRoster", "RibbonPageGroupBackup"}
                            ' Given in the new-item row, the permission's editor still open when Save is pressed.
                            view.SetRowCellValue(DevExpress.XtraGrid.GridControl.NewItemRowHandle, "col_MenuGroupName", group)
                            view.FocusedColumn = view.Columns("col_AccessPermissionID")
                            view.ShowEditor()
                            view.ActiveEditor.EditValue = CInt(Authorization.FormAccessEnum.FullAccess)
                            Ctl(f, "BarButtonItemSave").PerformClick()
                        Next
                        ' A Tab past the last cell opens the new-item row's editor: a Save with nothing chosen there adds no row.
                        view.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
                        view.ShowEditor()
                        Ctl(f, "BarButtonItemSave").PerformClick()
                        Using db As New TorriTixDataContext
                            ' Exactly three rows, one per group: neither the repeated saves nor
                            ' the empty new-item row may add another.
                            Assert.Equal(3, db.tbl_UserRolesFormAccessRights.Count(Function(r) r.tbl_UserRoleName.col_UserRoleName = "Test three rights"))
                        End Using
                        Assert.Empty(seen)
                    End Sub)
    End Sub

    ''' <summary>
    ''' Removes the consents whose titles start with "Test consent" along with the customer answers
    ''' pointing at them. The ids are first read into a list, which LINQ to SQL turns into an IN
    ''' query.
    ''' </summary>
    Private Shared Sub DeleteTestConsents()
        Using db As New TorriTixDataContext
            Dim made = db.tbl_Consents.Where(Function(c) c.col_Title.StartsWith("Test consent")).ToList()
            Dim ids = made.Select(Function(c) c.col_ID).ToList()
            db.tbl_CustomerConsents.DeleteAllOnSubmit(db.tbl_CustomerConsents.Where(Function(cc) ids.Contains(cc.col_ConsentID)))
            db.tbl_Consents.DeleteAllOnSubmit(made)
            db.SubmitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub ForeignSpeedLoginPinPostedWithTheRowIsRefused()
        Login.CompleteFormAuthenticationAndSetDepartment(Nothing, 2, Nothing)
        Dim seen As New List(Of String)
        Dim answering = AnswerBoxes(DialogResult.OK, seen)
        Try
            Using f As New SpeedLoginDefinitionForm
                f.Show()
                Dim view = CType(Ctl(f, "GridViewUserAccountClient"), DevExpress.XtraGrid.Views.Grid.GridView)
                ' Posting a pin that starts with 1 for user 2 must show the refusal.
                ' UpdateCurrentRow still returns True, and the stored pin stays the seeded one.
                view.SetRowCellValue(0, "DecryptedSpeedLogin", "12399")
                Assert.True(view.UpdateCurrentRow())
                Assert.Contains(seen, Function(t) t.Contains(String.Format(Torritix.Common.Resources.StringsRes.SpeedloginsMustStartWithUserID, 2)))
            End Using
            Using db As New TorriTixDataContext
                Assert.Equal("22345", db.tbl_UserAccountClients.First(Function(u) u.col_RefUserID = 2).DecryptedSpeedLogin)
            End Using
        Finally
            answering.Stop()
            Login.LogOutUser()
        End Try
    End Sub

    <Fact>
    Public Sub RightAddedToADuplicatedRoleIsSaved()
        WithNewRole("Test copied", DialogResult.OK,
                    Sub(f, seen)
                        ' The right is added while the duplicated role is selected. The copy must
                        ' then hold exactly this one right, and no message box may appear.
                        Ctl(f, "BarButtonItemDuplicate").PerformClick()
                        Dim view = CType(Ctl(f, "GridViewRolePermissions"), DevExpress.XtraGrid.Views.Grid.GridView)
                        view.AddNewRow()
                        view.SetRowCellValue(view.FocusedRowHandle, "col_MenuGroupName", "RibbonPageGroupBackup")
                        view.SetRowCellValue(view.FocusedRowHandle, "col_AccessPermissionID", CInt(Authorization.FormAccessEnum.NoAccess))
                        Assert.True(view.UpdateCurrentRow())
                        Ctl(f, "BarButtonItemSave").PerformClick()
                        Using db As New TorriTixDataContext
                            Dim copy = db.tbl_UserRoleNames.Single(Function(r) r.col_UserRoleName = "Test copied (" & Torritix.Common.Resources.GlossaryRes.Copy & ")")
                            Assert.Equal("RibbonPageGroupBackup", copy.tbl_UserRolesFormAccessRights.Single().col_MenuGroupName)
                        End Using
                        Assert.Empty(seen)
                    End Sub)
    End Sub

End Class
