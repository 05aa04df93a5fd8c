Imports System.Reflection
Imports System.Windows.Forms
Imports Torritix.Security
Imports Xunit

''' <summary>
''' The main window's ribbon dispatch (001), its access check and CommandHandler's navigation, on a main window whose
''' first show runs without its splash steps (the form's own SetVisibleCore) and without Main_Shown (it would open the login dialog).
''' </summary>
Public Class RibbonTests

    Public Sub New()
        JournalTests.UseStandIn()
    End Sub

    ''' <summary>
    ''' Reflection flags covering public, non-public, instance and static members, used wherever
    ''' these tests reach members of the main window or of the program assembly by name.
    ''' </summary>
    Private Shared ReadOnly All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    ''' <summary>
    ''' This is the assembly holding ConfigureConnections. Internal types such as My.MyProject,
    ''' FormRegistry and CommandHandler are then looked up in it by full name.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(Torritix.Journal.ConfigureConnections).Assembly

    ''' <summary>
    ''' The name goes into both name arguments, and the department and clinic values are fixed.
    ''' Layouts is created only when none exists. FormAccessRights.Reset comes after the
    ''' administrator flag is set, so access checks made afterwards start from this sign-in.
    ''' </summary>
    Private Shared Sub SignIn(pUserId As Integer, pName As String, pAdministrator As Boolean)
        User.SignIn(pUserId, pName, pName, 1, "Torritix Djurklinik AB", 1, "Smådjur", 1, "Torritix Djurklinik")
        User.IsSystemAdministrator = pAdministrator
        If User.Layouts Is Nothing Then User.Layouts = New UserLayouts
        Authorization.FormAccessRights.Reset()
    End Sub

    ''' <summary>
    ''' Takes the default Main instance from the My.Forms property of My.MyProject and shows it
    ''' through JournalTests.ShowWithoutItsStart before running pAction. The Finally block runs even
    ''' when an assertion fails, so no window, handler, cached rights or signed-in user is left for
    ''' the next test.
    ''' </summary>
    Private Shared Sub WithMain(pAction As Action(Of Form))
        Dim forms = Program.GetType("Torritix.Journal.My.MyProject").GetProperty("Forms", All).GetValue(Nothing)
        Dim main = CType(forms.GetType().GetProperty("Main", All).GetValue(forms), Form)
        Try
            JournalTests.ShowWithoutItsStart(main)
            ' Code that finds the main window through Application.OpenForms("Main") must get this
            ' same instance.
            Assert.Same(main, Application.OpenForms("Main"))
            pAction(main)
        Finally
            ' Opened screens are disposed one by one before the main window itself.
            For Each child In main.MdiChildren
                child.Dispose()
            Next
            main.Dispose()
            ' A main window stays subscribed to the sign-in events, so the handler is detached
            ' here to keep later sign-ins from reaching the disposed window.
            JournalTests.DetachMainHandlerFromLogin()
            Authorization.FormAccessRights.Reset()
            User.SignOut()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the ribbon item whose Tag is the string pTag and picks its link whose LinkedObject is
    ''' a page group's link collection, not another link of the same item. It raises that link's
    ''' click through the non-public RaiseClick, then DoEvents lets the opening screen finish its
    ''' queued work. First throws, failing the test, when no item has the tag or no link sits in a
    ''' group.
    ''' </summary>
    Private Shared Sub ClickInGroup(pMain As Form, pTag As String)
        Dim ribbon = CType(pMain.GetType().GetProperty("RibbonControl", All).GetValue(pMain), DevExpress.XtraBars.Ribbon.RibbonControl)
        Dim item = ribbon.Items.Cast(Of DevExpress.XtraBars.BarItem).First(Function(i) TypeOf i.Tag Is String AndAlso CStr(i.Tag) = pTag)
        Dim link = item.Links.First(Function(l) TypeOf l.LinkedObject Is DevExpress.XtraBars.Ribbon.RibbonPageGroupItemLinkCollection)
        link.GetType().GetMethod("RaiseClick", All).Invoke(link, Nothing)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub RibbonItemOpensItsScreenOnceAndActivatesItAgain()
        SignIn(1, "admin", True)
        WithMain(Sub(main)
                     ClickInGroup(main, "LabOverviewForm")
                     ' One click on the lab overview item must give exactly one LabOverviewForm
                     ' among the MDI children.
                     Dim opened = main.MdiChildren.Where(Function(f) TypeOf f Is Torritix.PatientRecord.LabOverviewForm).ToList()
                     Assert.Equal(1, opened.Count)
                     ClickInGroup(main, "LabOverviewForm")
                     ' Equal compares the lists element by element. A Form compares by reference,
                     ' so this holds only if the second click left the same single instance and
                     ' opened no other.
                     Assert.Equal(opened, main.MdiChildren.Where(Function(f) TypeOf f Is Torritix.PatientRecord.LabOverviewForm).ToList())
                 End Sub)
    End Sub

    <Fact>
    Public Sub HelpButtonBesideThePageTabsOpensTheHelpTree()
        SignIn(1, "admin", True)
        WithMain(Sub(main)
                     Dim ribbon = CType(main.GetType().GetProperty("RibbonControl", All).GetValue(main), DevExpress.XtraBars.Ribbon.RibbonControl)
                     Dim item = CType(main.GetType().GetProperty("BarButtonGlobalHelp", All).GetValue(main), DevExpress.XtraBars.BarItem)
                     ' Single fails unless the ribbon has exactly one ToolStrip child.
                     Dim header = ribbon.Controls.OfType(Of ToolStrip).Single()
                     ' Its placeholder image is blank, so the caption is what can be seen.
                     Dim button = header.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = item.Caption)
                     Assert.True(button.Visible)
                     Assert.Equal(ToolStripItemDisplayStyle.ImageAndText, button.DisplayStyle)
                     ' The click goes through the ToolStrip button, not the bar item, and exactly
                     ' one HelpForm must then be open as an MDI child.
                     button.PerformClick()
                     Application.DoEvents()
                     Assert.Single(main.MdiChildren.OfType(Of Torritix.Journal.HelpForm))
                 End Sub)
    End Sub

    <Fact>
    Public Sub AccessCheckRefusesAScreenNoGroupOfTheRoleNames()
        SignIn(2, "user", False)
        WithMain(Sub(main)
                     ' Rights are asked of the MainHandler that the main window exposes as
                     ' iMDIParent.
                     Dim handler = CType(main, Torritix.Common.Bll.iMDIParent).MainHandler
                     Using animal As New Torritix.Journal.AnimalForm, customer As New Torritix.Customers.CustomerForm
                         ' Reception has no group with AnimalForm (the enterprise default, no access) and reads only the users' group.
                         Assert.Equal(Authorization.FormAccessEnum.NoAccess, handler.GetFormAccessRights(animal, ""))
                         ' The second argument names a ribbon group. For the users' group the
                         ' answer is ViewOnly, while with an empty group name the same
                         ' CustomerForm gets FullAccess.
                         Assert.Equal(Authorization.FormAccessEnum.ViewOnly, handler.GetFormAccessRights(customer, "RibbonPageGroupUsers"))
                         Assert.Equal(Authorization.FormAccessEnum.FullAccess, handler.GetFormAccessRights(customer, ""))
                         ' Signing in again resets the cached rights, so the same handler now
                         ' answers for user 1 with the administrator flag set, and AnimalForm
                         ' becomes FullAccess.
                         SignIn(1, "admin", True)
                         Assert.Equal(Authorization.FormAccessEnum.FullAccess, handler.GetFormAccessRights(animal, ""))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub CommandHandlerNavigatesToACustomer()
        SignIn(1, "admin", True)
        WithMain(Sub(main)
                     ' The True argument lets Activator use FormRegistry's non-public
                     ' parameterless constructor. The registry is then the single constructor
                     ' argument of CommandHandler, which the test drives only through
                     ' ICommandHandler.
                     Dim registry = Activator.CreateInstance(Program.GetType("Torritix.Journal.FormRegistry"), True)
                     Dim commands = CType(Activator.CreateInstance(Program.GetType("Torritix.Journal.CommandHandler"), All, Nothing, {registry}, Nothing), Torritix.Interop.ICommandHandler)
                     ' Navigating to customer record 2 must open one CustomerForm whose GetID is
                     ' 2. CLng lets the comparison with 2L hold whatever numeric type GetID
                     ' returns.
                     commands.Execute(New Torritix.Interop.NavigateRecordCommand(Torritix.Interop.EnumFormType.Customer, 2))
                     Application.DoEvents()
                     Dim customer = main.MdiChildren.OfType(Of Torritix.Customers.CustomerForm).Single()
                     Assert.Equal(2L, CLng(CType(customer, Torritix.Common.Bll.IPVForm).GetID()))
                     ' A plain open command for the same form type must reuse the open
                     ' CustomerForm rather than add a second one.
                     commands.Execute(New Torritix.Interop.OpenFormCommand(Torritix.Interop.EnumFormType.Customer))
                     Assert.Same(customer, main.MdiChildren.OfType(Of Torritix.Customers.CustomerForm).Single())
                 End Sub)
    End Sub

    <Fact>
    Public Sub QuickLoginItemSignsInTheUserOfItsAccount()
        ' The test starts signed out, so only the quick login click can set UserId and
        ' DepartmentId.
        User.SignOut()
        WithMain(Sub(main)
                     Dim account As Torritix.Data.tbl_UserAccountClient
                     Using db As New Torritix.Data.TorriTixDataContext()
                         ' The account row is read in its own context and disposed with it. Only
                         ' its column values are used afterwards.
                         account = db.GetTable(Of Torritix.Data.tbl_UserAccountClient)().First(Function(a) a.col_ID = 2)
                     End Using
                     Dim ribbon = CType(main.GetType().GetProperty("RibbonControl", All).GetValue(main), DevExpress.XtraBars.Ribbon.RibbonControl)
                     ' The new item has no click handler of its own. The sign-in therefore has to
                     ' come from ribbon-level handling that reads the account from the item's Tag.
                     Dim item As New DevExpress.XtraBars.BarButtonItem With {.Tag = account}
                     ribbon.Items.Add(item)
                     item.PerformClick()
                     Assert.Equal(account.col_RefUserID, User.UserId)
                     Assert.Equal(account.col_DepartmentID, User.DepartmentId)
                 End Sub)
    End Sub

    <Fact>
    Public Sub MenuVisibilityModesHideOrDisableWhatTheRoleMayNotOpen()
        Dim roleId, userId As Integer
        Using db As New Torritix.Data.TorriTixDataContext()
            ' Sets up a role that is neither administrator nor student, a user in that role and
            ' one rights row for the customer records group only. Max picks the newest id in case
            ' rows with the same name remain from an earlier run.
            db.ExecuteCommand("INSERT INTO tbl_UserRoleName (col_UserRoleName, col_IsSystemAdministrator, col_IsStudent) VALUES ({0}, 0, 0)", "ZqRibbonRole")
            roleId = db.GetTable(Of Torritix.Data.tbl_UserRoleName)().Where(Function(r) r.col_UserRoleName = "ZqRibbonRole").Max(Function(r) r.col_ID)
            db.ExecuteCommand("INSERT INTO tbl_User (col_UserName, col_Name, col_UserRoleNameID, col_IsEconomicResponsible, col_IsResponsiblePersonal, col_Mobiltype) VALUES ({0}, {0}, {1}, 0, 0, 0)", "zqribbon", roleId)
            userId = db.GetTable(Of Torritix.Data.tbl_User)().Where(Function(u) u.col_UserName = "zqribbon").Max(Function(u) u.col_ID)
            db.ExecuteCommand("INSERT INTO tbl_UserRolesFormAccessRight (col_MenuGroupName, col_UserRoleID, col_AccessPermissionID, col_UserID) VALUES ({0}, {1}, 3, 1)", "RibbonPageGroupCustomerRecords", roleId)
        End Using
        Try
            SignIn(userId, "zqribbon", False)
            WithMain(Sub(main)
                         ' Reads a property of the main window by name through reflection.
                         Dim member = Function(n As String) main.GetType().GetProperty(n, All).GetValue(main)
                         Dim customer = CType(member("BarButtonItemCustomerRecords"), DevExpress.XtraBars.BarItem)
                         Dim lab = CType(member("BarButtonItemLabSchedule"), DevExpress.XtraBars.BarItem)
                         ' In the accessible-only mode, the customer records item stays shown, the
                         ' lab schedule item shows only while customizing, and the lab group is
                         ' hidden.
                         CType(member("BarButtonItemAccessibleItemsOnly"), DevExpress.XtraBars.BarItem).PerformClick()
                         Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, customer.Visibility)
                         Assert.Equal(DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing, lab.Visibility)
                         Assert.False(CType(member("RibbonPageGroupLab"), DevExpress.XtraBars.Ribbon.RibbonPageGroup).Visible)
                         ' In disable mode the lab item is shown again but disabled, while the
                         ' customer item stays enabled.
                         CType(member("BarButtonItemDisableNonAccessItems"), DevExpress.XtraBars.BarItem).PerformClick()
                         Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, lab.Visibility)
                         Assert.False(lab.Enabled)
                         Assert.True(customer.Enabled)
                     End Sub)
        Finally
            ' The mode clicks can leave User.ShowBarItems changed, a shared setting that outlives
            ' this test, so it is set back here. Rows are deleted rights first, then the user,
            ' then the role.
            User.ShowBarItems = User.ShowBarItemsMode.HideInsteadOfDisable
            Using db As New Torritix.Data.TorriTixDataContext()
                db.ExecuteCommand("DELETE FROM tbl_UserRolesFormAccessRight WHERE col_UserRoleID = {0}", roleId)
                db.ExecuteCommand("DELETE FROM tbl_User WHERE col_ID = {0}", userId)
                db.ExecuteCommand("DELETE FROM tbl_UserRoleName WHERE col_ID = {0}", roleId)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub CommandSearchAndQuickSearchOpenWhatTheRibbonGroupAllows()
        SignIn(2, "user", False)
        WithMain(Sub(main)
                     Dim member = Function(n As String) main.GetType().GetProperty(n, All).GetValue(main)
                     Dim refused As New List(Of String)
                     ' A WinForms timer ticks on the UI thread, including inside a modal box's
                     ' message loop. A refusal box therefore gets its texts recorded and its first
                     ' button clicked instead of blocking the test.
                     Dim boxes As New Timer With {.Interval = 100}
                     AddHandler boxes.Tick, Sub()
                                                For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType().Name = "XtraMessageBoxForm").ToList()
                                                    refused.Add(String.Join(" ", JournalTests.Descendants(f).Select(Function(c) c.Text)))
                                                    JournalTests.Descendants(f).OfType(Of Button).First().PerformClick()
                                                Next
                                            End Sub
                     boxes.Start()
                     Try
                         ' Runs the menu search with the text "customer". The application menu
                         ' must then hold exactly one link to the customer search item, which is
                         ' clicked the same way as the group links.
                         main.GetType().GetMethod("GetMatchingMenuItems", All).Invoke(main, {"customer"})
                         Dim menu = CType(member("ApplicationMenuMain"), DevExpress.XtraBars.Ribbon.ApplicationMenu)
                         Dim found = menu.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Single(Function(l) l.Item Is member("BarButtonItemCustomerSearch"))
                         found.GetType().GetMethod("RaiseClick", All).Invoke(found, Nothing)
                         Application.DoEvents()
                         Dim opened = main.MdiChildren.OfType(Of Torritix.Customers.CustomerSearch).Single()
                         ' The search screen from the menu is disposed, so the quick search click
                         ' has to open its own.
                         opened.Dispose()
                         CType(member("BarButtonItemQuickSearchCustomer"), DevExpress.XtraBars.BarItem).PerformClick()
                         Application.DoEvents()
                         ' The IsDisposed filter keeps the disposed first screen out of the count.
                         Assert.Single(main.MdiChildren.OfType(Of Torritix.Customers.CustomerSearch).Where(Function(f) Not f.IsDisposed))
                     Finally
                         ' The timer is disposed in Finally so it stops even on a failed
                         ' assertion. The check for refusal texts comes after it.
                         boxes.Dispose()
                     End Try
                     Assert.Empty(refused)
                 End Sub)
    End Sub

End Class
