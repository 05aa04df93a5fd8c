' Drives the main ribbon window's command surface. It provides a quick command search that scans
' ribbon item captions and descriptions and lists the matches in the application menu, and
' shortcut buttons that switch the ribbon page and open search forms through
' MainHandler.OpenSingleInstance. It also handles layout and skin commands, the three bar-item
' visibility modes, MDI window arrangement, and login/logout. Search results are held both in
' m_BarItemList and as links in ApplicationMenuMain, and items tagged "Permanent" are never listed
' as results or removed. Each visibility mode first sets every string-tagged ribbon item and then
' calls HideEmptyMenuGroups and HideUnlicencedFeaturesAndMenuItems, so group and license hiding
' always act on the per-item result. Layout resets set Settings.ApplicationIsRestarting and
' IsShuttingDown around LogOut, and the logout handler reads both flags before re-clicking itself.
#Region " Imports "
Imports Torritix.Utility
Imports Torritix.Utility.Controls
Imports Torritix.Web
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Resources.StringsRes
Imports Torritix.Ix
Imports System.Runtime.InteropServices
Imports Torritix.AppConfig.My
Imports System.Diagnostics
Imports Torritix.Printing
Imports Torritix.Interop
Imports Torritix.Reporter
Imports Torritix.Common.Resources
Imports Torritix.Security.UI
Imports Torritix.Utility.Sql
Imports System.Web.Services
Imports System.Linq
Imports Torritix.Data
Imports Torritix.Licensing
Imports Torritix.PatientBilling
Imports Torritix.Communication
Imports Torritix.Communication.Oyatel
Imports Torritix.Communication.Zisson
Imports Torritix.PatientVisit
Imports Torritix.Communication.Gateway
Imports Torritix.Common.Bll.Trace
Imports Torritix.Dashboard
Imports Torritix.Security
Imports Torritix.Security.Authorization
Imports Torritix.YellowPages
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors.Controls
Imports Torritix.PointOfSale.Export

#End Region

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Common.Bll.iMDIParent, Utility.iMenuProvider, IMessageFilter

#Region "Quick Search"

#Region "Methodas"

    ''' <summary>
    ''' Rebuilds the search results from scratch on every call, scoring each ribbon item by how many
    ''' search-token and item-token pairs match.
    ''' </summary>
    Private Sub GetMatchingMenuItems(ByVal pSearch As String)

        Dim search As String = pSearch

        ' Old result links are cleared first, so a Nothing or empty search leaves the menu with
        ' only its permanent links and m_BarItemList set to Nothing.
        RemoveSearchResults()

        If Not search Is Nothing AndAlso Not search.Equals(String.Empty) Then

            ' Both the search and the item text are lower-cased and split on single spaces.
            ' Repeated spaces yield empty tokens, and these are skipped by the Trim check below.
            Dim searchTokens() As String = search.ToLower.Split(CChar(" "))
            Dim itemTokens() As String

            Me.m_BarItemList = New List(Of BarItemWithHitCount)

            For Each barItem As BarItem In Me.Ribbon.Items
                Dim item As BarItem = barItem

                ' Caption and description are joined with a space, so words from either can match.
                ' Caption "New Bill" with description "Create bill" gives the tokens new, bill,
                ' create and bill.
                itemTokens = String.Format("{0} {1}", item.Caption, item.Description).ToLower.Split(CChar(" "))

                For Each searchToken As String In searchTokens
                    For Each itemToken As String In itemTokens
                        If Not itemToken.Trim.Equals(String.Empty) AndAlso Not searchToken.Trim.Equals(String.Empty) Then
                            ' The match works in both directions, so a partial word matches either
                            ' way: search "bil" matches item token "bill", and search "billing"
                            ' also matches item token "bill".
                            If searchToken.Trim.Contains(itemToken) OrElse itemToken.Trim.Contains(searchToken) Then
                                ' The item's existing entry is looked up, so each further matching
                                ' pair adds one hit. Searching "new bill" against the tokens above
                                ' gives new/new, bill/bill and bill/bill, which is a HitCount of
                                ' 3.
                                Dim existingItem As BarItemWithHitCount = Me.m_BarItemList.AsQueryable.Where(Function(i) i.BarItem.Equals(item)).Select(Function(i) i).FirstOrDefault
                                If existingItem IsNot Nothing Then
                                    existingItem.HitCount += 1
                                Else
                                    ' Permanent items are never added, which keeps them out of the
                                    ' results and keeps RemoveSearchResults from ever needing to
                                    ' skip a result link.
                                    If item.Tag Is Nothing OrElse Not item.Tag.Equals("Permanent") Then
                                        Dim barItemWithHitCount As New BarItemWithHitCount(item, 1)
                                        Me.m_BarItemList.Add(barItemWithHitCount)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            Next

            If Me.m_BarItemList.Count > 0 Then

                ' Order By has no Descending, so links are appended from the lowest HitCount to
                ' the highest.
                Dim query As IQueryable(Of BarItemWithHitCount) = From i In m_BarItemList.AsQueryable Order By i.HitCount Select i

                For Each barItemWithHitCount As BarItemWithHitCount In query
                    Dim link As BarItemLink = ApplicationMenuMain.ItemLinks.Add(barItemWithHitCount.BarItem)
                    ' The link caption drops every "- " sequence, so "- Customers" is shown as
                    ' "Customers".
                    link.Caption = barItemWithHitCount.BarItem.Caption.Replace("- ", "")
                Next

            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears m_BarItemList and removes every application-menu link whose item is not tagged
    ''' "Permanent".
    ''' </summary>
    Private Sub RemoveSearchResults()

        m_BarItemList = Nothing

        ' Walks backwards because RemoveLink shifts the indices of the links that follow. A
        ' forward loop would skip the link after each removal.
        For i As Integer = ApplicationMenuMain.ItemLinks.Count - 1 To 0 Step -1
            If ApplicationMenuMain.ItemLinks(i).Item.Tag Is Nothing OrElse Not ApplicationMenuMain.ItemLinks(i).Item.Tag.Equals("Permanent") Then
                ApplicationMenuMain.RemoveLink(ApplicationMenuMain.ItemLinks(i))
            End If
        Next

    End Sub


#End Region

#Region "Controls"

    ''' <summary>
    ''' The button click and every edit-value change both rerun the full search with the editor's
    ''' current text.
    ''' </summary>
    Private Sub RepositoryItemButtonEditFindCommand_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemPopupContainerEditFindCommand.ButtonClick

        Dim editValue As String = CStr(CType(sender, ButtonEdit).EditValue)
        GetMatchingMenuItems(editValue)

    End Sub
    Private Sub RepositoryItemPopupContainerEditFindCommand_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemPopupContainerEditFindCommand.EditValueChanged

        Dim editValue As String = CStr(CType(sender, ButtonEdit).EditValue)
        GetMatchingMenuItems(editValue)

    End Sub
    Private Sub RepositoryItemPopupContainerEditFindCommand_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RepositoryItemPopupContainerEditFindCommand.KeyDown

        ' KeyValue 13 is Enter. Marking it handled keeps the key from being processed further by
        ' the editor, while the search itself already runs on each value change.
        If e.KeyValue = 13 Then

            e.Handled = True

        End If

    End Sub
    Private Sub RepositoryItemPopupContainerEditFindCommand_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemPopupContainerEditFindCommand.MouseLeave

        ' Posts the typed value and then closes the in-place editor of the first link when the
        ' pointer leaves it.
        TryCast(BarEditItemFindCommand.Links(0), BarEditItemLink).PostEditor()
        TryCast(BarEditItemFindCommand.Links(0), BarEditItemLink).CloseEditor()

    End Sub

    ''' <summary>
    ''' Each time the application menu opens, results from the previous search are removed and the
    ''' search box is emptied, so it always opens in its base state.
    ''' </summary>
    Private Sub ApplicationMenuMain_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ApplicationMenuMain.BeforePopup

        RemoveSearchResults()
        BarEditItemFindCommand.EditValue = Nothing


    End Sub

    Private Sub ApplicationMenuMain_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplicationMenuMain.CloseUp

        Dim ctrl As ToolTipController = DevExpress.Utils.ToolTipController.DefaultController

    End Sub

#End Region

#Region "Items"

    ''' <summary>
    ''' Each quick-search item selects its ribbon page and then opens its form through
    ''' OpenSingleInstance. The advanced search leaves the selected page unchanged. The customer
    ''' search gets the right of the ribbon group holding its ribbon item, tagged other than the form.
    ''' </summary>
    Private Sub BarButtonItemQuickSearchCustomer_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchCustomer.ItemClick

        Ribbon.SelectedPage = RibbonPageCustomer
        MainHandler.OpenSingleInstance(GetType(Customers.CustomerSearch), GroupHolding(BarButtonItemCustomerSearch), False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchAppointments_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchAppointments.ItemClick

        ' The remaining quick-search buttons pass an empty string where the customer search passes
        ' the group name.
        Ribbon.SelectedPage = RibbonPageBooking
        MainHandler.OpenSingleInstance(GetType(Roster.FormSearch), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchBills_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchBills.ItemClick

        Ribbon.SelectedPage = RibbonPageSales
        MainHandler.OpenSingleInstance(GetType(PointOfSale.UI.BillingSearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchSummons_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchSummons.ItemClick

        ' The summons search uses the customer page, not a page of its own.
        Ribbon.SelectedPage = RibbonPageCustomer
        MainHandler.OpenSingleInstance(GetType(ReminderSearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchEconomic_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchEconomic.ItemClick

        Ribbon.SelectedPage = RibbonPageAccounts
        MainHandler.OpenSingleInstance(GetType(EconomySearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchPrice_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchPrice.ItemClick

        Ribbon.SelectedPage = RibbonPageInventory
        MainHandler.OpenSingleInstance(GetType(PriceSearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchReferrals_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchReferrals.ItemClick

        Ribbon.SelectedPage = RibbonPageMedical
        MainHandler.OpenSingleInstance(GetType(Referrals.ReferralSearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchAdvanced_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchAdvanced.ItemClick

        MainHandler.OpenSingleInstance(GetType(AdvancedSearchForm), "", False, False, False)

    End Sub
    Private Sub BarButtonItemQuickSearchPatientRecords_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemQuickSearchPatientRecords.ItemClick

        Ribbon.SelectedPage = RibbonPageMedical
        MainHandler.OpenSingleInstance(GetType(JournalSearchForm), "", False, False, False)

    End Sub

#End Region

#End Region

#Region "Layouts"

    ''' <summary>
    ''' A new GalleryDropDown is built on every click, attached to the ribbon's bar manager, filled
    ''' with skins by SkinHelper and shown at the screen position of the mouse pointer.
    ''' </summary>
    Private Sub BarButtonItemGallery_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemGallery.ItemClick

        Ribbon.SelectedPage = RibbonPageUserSettings
        Dim gallery As GalleryDropDown = New GalleryDropDown()

        gallery.Manager = RibbonControl.Manager

        SkinHelper.InitSkinGalleryDropDown(gallery)
        gallery.ShowPopup(MousePosition)

    End Sub
    Private Sub BarButtonItemResetCustomLayout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemResetCustomLayout.ItemClick

        ' Does nothing when no user is logged in, that is, when UserId is 0.
        If Not User.UserId = 0 Then

            Ribbon.SelectedPage = RibbonPageUserSettings


            ' With an active child, only that child's layout is reset and the child is reopened.
            ' Without one, the main window's layout is reset and the application restarts.
            If ActiveMdiChild IsNot Nothing Then

                User.Layouts.ResetUserSettings(ActiveMdiChild)

                ' The type is captured before Close, because ActiveMdiChild no longer refers to
                ' this form after it closes.
                Dim frm As Type = ActiveMdiChild.GetType()

                If TypeOf ActiveMdiChild Is BaseForm Then
                    ' The override is set only on BaseForm children whose HideOnClose is True,
                    ' right before the Close call.
                    If CType(ActiveMdiChild, BaseForm).HideOnClose Then CType(ActiveMdiChild, BaseForm).OverrideHideOnClose = True

                End If

                ActiveMdiChild.Close()

                User.Layouts.ThisFormHasBeenReset = Nothing

                ' Reopens the same form type that was just closed, through the same
                ' single-instance path the menu uses.
                MainHandler.OpenSingleInstance(frm, "", False, False, False)

            Else

                User.Layouts.ResetUserSettings(DirectCast(Me, Form))

                Try

                    ' These flags are set before LogOut so that the logout handler, which reads
                    ' them, does not start its re-login step during the restart.
                    Settings.ApplicationIsRestarting = True
                    IsShuttingDown = True

                    SmartCardAccess.DetachSmartCard()
                    MainHandler.LogOut(False)

                    ' The restart is skipped under a debugger, so the session stays logged out and
                    ' the process keeps running.
                    If Not Debugger.IsAttached Then RestartApplication()

                Catch ex As InvalidOperationException
                Finally
                    ' IsShuttingDown is cleared in Finally even if an InvalidOperationException
                    ' was swallowed, so a failed restart leaves the flag False.
                    IsShuttingDown = False

                End Try

            End If

        End If

    End Sub
    ''' <summary>
    ''' Resets every stored layout for the logged-in user, then logs out with True and restarts.
    ''' Unlike the single-form reset, this restart does not check for a debugger.
    ''' </summary>
    Private Sub BarButtonItemResetAllLayouts_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemResetAllLayouts.ItemClick

        If Not User.UserId = 0 Then

            User.Layouts.ResetAllUserSettings()

            Try

                Settings.ApplicationIsRestarting = True

                SmartCardAccess.DetachSmartCard()
                IsShuttingDown = True

                MainHandler.LogOut(True)
                RestartSanimalis()

            Catch ex As InvalidOperationException
            Finally
                IsShuttingDown = False

            End Try

        End If

    End Sub
    ''' <summary>
    ''' This runs even when UserId is 0. It reloads the reset quick-access settings into the
    ''' toolbar, restores the MDI-children container glyph, removes custom quick-access links and
    ''' then restarts.
    ''' </summary>
    Private Sub BarButtonItemResetQuickAccessBar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemResetQuickAccessBar.ItemClick

        User.Layouts.ResetQuickAccessSettings()
        User.Layouts.LoadQuickAccessSettings(Ribbon.Toolbar, Me)

        BarLinkContainerItemMdiChildren.Glyph = My.Resources.application_form
        BarLinkContainerItemMdiChildren.LargeGlyph = My.Resources.application_form

        MainHandler.RemoveCustomLinksInQuickAccessMenu()

        Try

            Settings.ApplicationIsRestarting = True

            SmartCardAccess.DetachSmartCard()
            IsShuttingDown = True

            MainHandler.LogOut(False)
            RestartSanimalis()

        Catch ex As InvalidOperationException
        Finally
            IsShuttingDown = False

        End Try

    End Sub
    ''' <summary>
    ''' Saves the active child's layout if there is one, then the main window's layout, then the
    ''' dock manager's layout.
    ''' </summary>
    Private Sub BarButtonItemSaveCustomLayout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSaveCustomLayout.ItemClick

        If ActiveMdiChild IsNot Nothing Then User.Layouts.SaveUserSettings(ActiveMdiChild, False)

        User.Layouts.SaveUserSettings(Me, False)
        User.Layouts.SaveUserSettings(DockManager1)

    End Sub
    Private Sub BarLinkContainerItemLayout_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles BarLinkContainerItemLayouts.Popup

        ' The caption is rebuilt on each popup, so it names whichever child is active at that
        ' moment, or falls back to the generic resource text when none is.
        Dim formCaption As String = My.Resources.ActiveChildForm
        If ActiveMdiChild IsNot Nothing Then formCaption = ActiveMdiChild.Text
        BarButtonItemSaveCustomLayout.Caption = My.Resources.SaveLayoutFor & " " & formCaption

    End Sub

#End Region

#Region "Menu customization"

#Region "Methods"

    ''' <summary>
    ''' With pHide True, a page or group is shown only if it holds at least one link whose item is
    ''' Always visible. With pHide False, pages and groups are shown regardless of their items,
    ''' except those in the name lists.
    ''' </summary>
    Private Sub HideEmptyMenuGroups(ByVal pHide As Boolean)

        Dim hiddenPageGroups() As String

        ' The group list is emptied only when the user is an alliance administrator and test mode
        ' is on. Otherwise, both named groups are hidden in every mode except EnterpriseServer.
        If Not User.IsAllianceAdministrator OrElse Not Settings.TestMode Then
            Select Case AppConfig.Licensing.License.ProgramModus
                Case ProgramModus.EnterpriseServer
                    hiddenPageGroups = New String() {}
                Case ProgramModus.EnterpriseCashierProxy, ProgramModus.EnterpriseReadOnly, ProgramModus.EnterpriseSchedulerOnly
                    hiddenPageGroups = New String() {"RibbonPageGroupSegmentation", "RibbonPageTesting"}
                Case Else
                    hiddenPageGroups = New String() {"RibbonPageGroupSegmentation", "RibbonPageTesting"}
            End Select
        Else
            hiddenPageGroups = New String() {}
        End If

        For Each rbp As RibbonPage In RibbonMain.Pages

            If pHide Then

                ' Every page starts hidden and is made visible again only by one of its groups
                ' being kept.
                rbp.Visible = False

                For Each rpg As RibbonPageGroup In rbp.Groups

                    For Each rpgi As BarItemLink In rpg.ItemLinks
                        ' The group is hidden inside the link loop, so a group with no links is
                        ' not touched. The loop exits at the first Always-visible link, leaving
                        ' the group and its page visible.
                        rpg.Visible = False
                        If rpgi.Item.Visibility = BarItemVisibility.Always Then
                            If Not hiddenPageGroups.Contains(rpg.Name) Then
                                rpg.Visible = True
                                rpg.Page.Visible = True
                                Exit For
                            End If
                        End If
                    Next

                Next

            Else

                ' The page list ignores the administrator and test-mode check above, so
                ' "RibbonPageTesting" stays hidden outside EnterpriseServer mode for every user.
                Dim hiddenPages() As String
                Select Case AppConfig.Licensing.License.ProgramModus
                    Case ProgramModus.EnterpriseServer
                        hiddenPages = New String() {}
                    Case ProgramModus.EnterpriseCashierProxy, ProgramModus.EnterpriseReadOnly
                        hiddenPages = New String() {"RibbonPageTesting"}
                    Case Else
                        hiddenPages = New String() {"RibbonPageTesting"}
                End Select
                ' Pages in the list are skipped, not hidden, so they keep whatever visibility they
                ' already had.
                If Not hiddenPages.Contains(rbp.Name) Then
                    rbp.Visible = True
                    For Each rpg As RibbonPageGroup In rbp.Groups
                        If Not hiddenPageGroups.Contains(rpg.Name) Then
                            rpg.Visible = True

                        End If
                    Next

                End If

            End If

        Next

    End Sub

#End Region

    Private Sub BarButtonItemShowAll_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemShowAll.ItemClick

        UnhideAllMenuItems()

    End Sub
    ''' <summary>
    ''' In this mode, items the user cannot open stay visible but disabled.
    ''' </summary>
    Private Sub BarButtonItemDisableNonAccessItems_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemDisableNonAccessItems.ItemClick

        ' Items with these tags are always shown and enabled, whatever the user's rights.
        Dim tagsToExclude() As String = New String() {"ApplicationMode", "Status", "TimeToOpen", "ConnectionLink", "Permanent", "LanguageSettings", "GalleryDropDown", "ResetUserSettings", "SaveUserSettings", "MergeWizard"}
        ' Items with these tags skip the rights check and are hidden from the ribbon, left visible
        ' only in customization mode, with Enabled unchanged.
        Dim tagsAllowDisabledAccess() As String = New String() {"PrescriptionForm", "MedAdminForm", "CheckWebService", "BarButtonItemStart"}

        ' Only an alliance administrator in test mode also gets the license designer and shopping
        ' items unconditionally.
        If User.IsAllianceAdministrator AndAlso Settings.TestMode Then

            Dim list As List(Of String) = tagsToExclude.ToList()

            list.Add("LicenseRestrictionDesignerForm")
            list.Add("LicensePackageDesignerForm")
            list.Add("LicenseShoppingForm")

            tagsToExclude = list.ToArray
        End If

        ' Drawing and layout are suspended while every item is changed, and both are resumed in
        ' Finally even if a step throws.
        RibbonControl.SuspendDrawing()
        RibbonControl.SuspendLayout()

        Try

            For Each bi As BarItem In RibbonControl.Items

                ' Items with no tag or a non-string tag are left unchanged.
                If bi.Tag IsNot Nothing AndAlso TypeOf bi.Tag Is String Then

                    Dim itemTag As String = CStr(bi.Tag)

                    If tagsToExclude.Contains(itemTag) Then

                        bi.Visibility = BarItemVisibility.Always
                        bi.Enabled = True


                    Else

                        If Not tagsAllowDisabledAccess.Contains(itemTag) Then

                            ' Full or read-write access enables the item. Any other result,
                            ' including no access, keeps it visible but disabled.
                            Select Case GetUsersFormAccessRights(CStr(bi.Tag))

                                Case FormAccessEnum.HasFullAccess, FormAccessEnum.HasReadWriteOnlyAccess

                                    bi.Visibility = BarItemVisibility.Always
                                    bi.Enabled = True

                                Case Else

                                    bi.Visibility = BarItemVisibility.Always
                                    bi.Enabled = False

                            End Select

                        Else

                            bi.Visibility = BarItemVisibility.OnlyInCustomizing

                        End If

                        ' The toggle states are set only when at least one string-tagged item
                        ' falls outside the exclude list, because they sit inside that branch.
                        BarButtonItemDisableNonAccessItems.Down = True
                        BarButtonItemShowAll.Down = False
                        BarButtonItemAccessibleItemsOnly.Down = False

                    End If

                End If

            Next

            ' Passing False shows groups whether or not their items are visible, since in this
            ' mode inaccessible items remain on screen disabled.
            HideEmptyMenuGroups(False)

            ' The chosen mode is stored on the user so that EnableBarItemsAccessibleToUser can
            ' reapply it later.
            User.ShowBarItems = User.ShowBarItemsMode.DisableInsteadOfHide

            ' License hiding runs after the access pass, so an unlicensed item ends up hidden even
            ' when the user has rights to it.
            HideUnlicencedFeaturesAndMenuItems()

            HideWaitForm()

            HideShowCompanyLink()
            SetSpeedLoginVisibility()

        Finally

            RibbonControl.ResumeLayout()
            RibbonControl.ResumeDrawing()

        End Try

    End Sub
    ''' <summary>
    ''' In this mode, items the user cannot open are hidden and left enabled, and empty groups and
    ''' pages are hidden with them.
    ''' </summary>
    Private Sub BarButtonItemAccessibleItemsOnly_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemAccessibleItemsOnly.ItemClick

        Dim tagsToExclude() As String = New String() {"ApplicationMode", "Status", "ConnectionLink", "Permanent", "LanguageSettings", "GalleryDropDown", "ResetUserSettings", "SaveUserSettings"}
        ' MergeWizard is here unless the user is an alliance administrator in test mode. In that
        ' case it is in neither list and goes through the normal rights check.
        Dim tagsAllowPartialAccess() As String = New String() {"PrescriptionForm", "MedAdminForm", "CheckWebService", "BarButtonItemStart", "MergeWizard"}

        If User.IsAllianceAdministrator AndAlso Settings.TestMode Then
            tagsAllowPartialAccess = New String() {"PrescriptionForm", "MedAdminForm", "CheckWebService", "BarButtonItemStart"}
            Dim list As List(Of String) = tagsToExclude.ToList()

            list.Add("LicenseRestrictionDesignerForm")
            list.Add("LicensePackageDesignerForm")
            list.Add("LicenseShoppingForm")

            tagsToExclude = list.ToArray
        End If

        Try

            For Each bi As BarItem In RibbonControl.Items


                If bi.Tag IsNot Nothing AndAlso TypeOf bi.Tag Is String Then

                    Dim itemTag As String = CStr(bi.Tag)

                    If tagsToExclude.Contains(itemTag) Then

                        bi.Visibility = BarItemVisibility.Always
                        bi.Enabled = True

                    Else

                        If Not tagsAllowPartialAccess.Contains(itemTag) Then

                            Select Case GetUsersFormAccessRights(CStr(bi.Tag))

                                Case FormAccessEnum.HasFullAccess, FormAccessEnum.HasReadWriteOnlyAccess

                                    bi.Visibility = BarItemVisibility.Always
                                    bi.Enabled = True

                                Case Else

                                    ' An item without full or read-write access is hidden from the
                                    ' ribbon but left enabled, showing only in customization mode.
                                    bi.Visibility = BarItemVisibility.OnlyInCustomizing
                                    bi.Enabled = True

                            End Select

                        Else

                            ' Tags in the partial-access list are both hidden and disabled.
                            bi.Visibility = BarItemVisibility.OnlyInCustomizing
                            bi.Enabled = False

                        End If

                    End If

                    ' The toggle states are set for every string-tagged item, excluded ones
                    ' included.
                    BarButtonItemAccessibleItemsOnly.Down = True
                    BarButtonItemDisableNonAccessItems.Down = False
                    BarButtonItemShowAll.Down = False

                End If

            Next

            ' Passing True hides every group and page left without an Always-visible item after
            ' the pass above.
            HideEmptyMenuGroups(True)

            User.ShowBarItems = User.ShowBarItemsMode.HideInsteadOfDisable

            HideUnlicencedFeaturesAndMenuItems()

            HideWaitForm()

            HideShowCompanyLink()
            SetSpeedLoginVisibility()

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Applies a visibility mode by clicking its button, which runs that button's ItemClick
    ''' handler. Alliance administrators always get Show all. Other users get their stored mode, or
    ''' Show all when no mode matches.
    ''' </summary>
    Public Sub EnableBarItemsAccessibleToUser()

        Using New Utility.PerformanceCounter("Main.EnableBarItemsAccessibleToUser")

            Try

                If User.IsAllianceAdministrator Then

                    BarButtonItemShowAll.PerformClick()

                Else

                    Select Case User.ShowBarItems
                        Case User.ShowBarItemsMode.DisableInsteadOfHide
                            BarButtonItemDisableNonAccessItems.PerformClick()
                        Case User.ShowBarItemsMode.HideInsteadOfDisable
                            BarButtonItemAccessibleItemsOnly.PerformClick()
                        Case Else
                            BarButtonItemShowAll.PerformClick()


                    End Select

                End If

            Catch ex As Exception
                ' A failure in the chosen handler is shown to the user and not rethrown.
                XtraMessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

                ' Finally runs on every path, so group hiding with True and license hiding always
                ' follow the chosen mode. In the disable mode, items are already Always visible,
                ' so their groups stay shown.
                HideEmptyMenuGroups(True)
                HideUnlicencedFeaturesAndMenuItems()

            End Try

        End Using

    End Sub
#End Region

#Region "Windows"

    ''' <summary>
    ''' Each arrange command calls UndockChildren before LayoutMdi, then HideWaitForm.
    ''' </summary>
    Private Sub BarButtonItemArrangeCascade_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemArrangeCascade.ItemClick

        UndockChildren()
        LayoutMdi(MdiLayout.Cascade)
        HideWaitForm()

    End Sub
    Private Sub BarButtonItemArrangeTileHorizontal_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemArrangeTileHorizontal.ItemClick

        UndockChildren()
        LayoutMdi(MdiLayout.TileHorizontal)
        HideWaitForm()

    End Sub
    Private Sub BarButtonItemArrangeTileVertical_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemArrangeTileVertical.ItemClick

        UndockChildren()
        LayoutMdi(MdiLayout.TileVertical)
        HideWaitForm()

    End Sub

#End Region

#Region "Menu items handlers"

#Region "Events"

#Region "Form events"

    Private Sub BarButtonItemLoginLogOut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemLoginLogOut.ItemClick

        Try

            ' With no user logged in, the button acts as a login: it runs LogOut(True) first, then
            ' opens the login.
            If User.UserId = 0 Then
                MainHandler.LogOut(True)
                MainHandler.Login(False)
            Else


                ' Both values are read before LogOut, because the lock decision has to be made
                ' while the session's details are still available.
                Dim LoggedInBySmartcard As Boolean = User.UserLoggedInBySmartCard

                Dim DoLockWorkStation As Boolean = False

                ' The lock question is asked only when the enterprise uses LDAP, the user is
                ' marked for LDAP use, and the user did not log in by smart card. Answering Yes is
                ' the only way the workstation gets locked.
                If Settings.Enterprise.IsUsingLdap Then
                    If User.IsLdapUse <> 0 Then
                        If Not LoggedInBySmartcard Then
                            Select Case XtraMessageBox.Show(LockWorkstationConfirm, Logout, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                Case DialogResult.Yes
                                    DoLockWorkStation = True
                                Case DialogResult.No
                            End Select
                        End If
                    End If
                End If

                MainHandler.LogOut(True)

                ' No re-login is attempted while a restart or shutdown is under way, which is why
                ' the layout resets set these flags before calling LogOut.
                If Not Settings.ApplicationIsRestarting Then

                    If Not IsShuttingDown Then
                        ' Clicking the button again re-enters this handler. Its first branch runs
                        ' the login if LogOut left UserId at 0. LDAP users are not re-prompted,
                        ' and any error from the re-click is swallowed.
                        Try
                            If Not Settings.Enterprise.IsUsingLdap Then
                                BarButtonItemLoginLogOut.PerformClick()
                            Else
                                If User.IsLdapUse = 0 Then
                                    BarButtonItemLoginLogOut.PerformClick()
                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    End If
                End If

                ' The lock is done last, after logout and any re-login prompt have finished.
                If DoLockWorkStation Then
                    LockWorkStation()
                End If

            End If

        Catch ex As Exception
            ' Any other failure during login or logout is shown in a message box captioned with
            ' the logout text.
            XtraMessageBox.Show(ex.Message, Logout, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub BarButtonItemClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemClose.ItemClick

        Me.Close()

    End Sub

#End Region

#End Region

#End Region

End Class
