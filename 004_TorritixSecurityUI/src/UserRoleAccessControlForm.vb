' Lets the user pick a role and edit its access right for each menu group in a grid, and create,
' rename, duplicate, populate or delete roles. One data context in m_Context backs every query and
' every SubmitChanges. BindControls replaces that context and rebinds the role list and lookup
' sources, so after each save-style action the code calls BindControls and then reselects the role
' by ID from the new context. Changing the role lookup's EditValue reloads the rights grid and,
' through SetActiveControls, locks the toolbar and grid for roles whose names begin with "#". The
' m_IsAddNew flag carries the new-role state from the New button to Save, where it decides whether
' the pending role is inserted.
Imports Torritix.Common.Resources
Imports Torritix.Data
Imports System.Linq
Imports Torritix.Utility
Imports Torritix.AppConfig
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

Public Class UserRoleAccessControlForm

#Region "Fields"
    ''' <summary>
    ''' A new context is created on every BindControls call. Entities read from an earlier context,
    ''' such as the role in the lookup's EditValue, are fetched again by ID after each rebind.
    ''' </summary>
    Private m_Context As TorriTixDataContext
    ''' <summary>
    ''' Integer.MinValue means no role was requested, and Load then selects the first role in the
    ''' name-sorted list.
    ''' </summary>
    Private m_LoadRoleID As Integer = Integer.MinValue
    ''' <summary>
    ''' Only the New button sets this flag, and every other toolbar action except Save clears it.
    ''' Save therefore inserts the pending role only when New was the last such action.
    ''' </summary>
    Private m_IsAddNew As Boolean = False

#End Region ' Fields

#Region "Constructor"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form with one role preselected. Me.New runs InitializeComponent first, so the
    ''' designer controls exist before Load uses them.
    ''' </summary>
    Public Sub New(pRoleId As Integer)
        Me.New
        m_LoadRoleID = pRoleId
    End Sub
#End Region ' Constructor

#Region "Form_Load"
    Private Sub UserRoleAccessControlForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' BindControls must run first because it creates m_Context, which the role query below
        ' reads.
        BindControls()

        ' With no role ID, bsUserRoleNames(0) is the alphabetically first role. An ID with no
        ' matching row makes FirstOrDefault return Nothing, which the change handler treats as no
        ' selection.
        If m_LoadRoleID = Integer.MinValue Then
            LookUpEditUserRoleName.EditValue = bsUserRoleNames(0)
        Else
            LookUpEditUserRoleName.EditValue =
                (From r As tbl_UserRoleName In m_Context.tbl_UserRoleNames
                 Where r.col_ID = m_LoadRoleID).FirstOrDefault
        End If

    End Sub

#End Region ' Form_Load

#Region "BindControls"

    ''' <summary>
    ''' Creates a new data context and rebinds everything that queries it: the role list ordered by
    ''' name, the role lookup, the access-permission choices (tbl_EnumValues rows of type
    ''' "ProtectionLevel") and the menu-group choices from MenuProvider. Callers reselect the role
    ''' afterwards because older entity references belong to the previous context.
    ''' </summary>
    Private Sub BindControls()

        m_Context = New TorriTixDataContext

        ' Setting DataSource to Nothing first detaches the list bound to the previous context
        ' before the new query is assigned.
        bsUserRoleNames.DataSource = Nothing
        bsUserRoleNames.DataSource = (From x As tbl_UserRoleName In m_Context.tbl_UserRoleNames
                                      Order By x.col_UserRoleName)

        LookUpEditUserRoleName.Properties.DataSource = Nothing
        LookUpEditUserRoleName.Properties.DataSource = bsUserRoleNames

        riLookUpEditAccessPermission.DataSource =
            From e As tbl_EnumValue In m_Context.tbl_EnumValues
            Where e.col_EnumType = "ProtectionLevel"

        riLookupEditMenuGroupName.DataSource = MenuProvider.GetMenuGroupsInMainMenu

    End Sub

#End Region ' BindControls

#Region "LookUpRole_EditValueChanged"
    ''' <summary>
    ''' Reloads the rights grid for the newly chosen role. Only rows whose menu group name is among
    ''' the groups currently in the main menu are shown; rights for other groups stay in the table
    ''' but do not appear. Toolbar and grid editability are refreshed afterwards.
    ''' </summary>
    Private Sub LookUpEditUserRoleName_EditValueChanged(sender As Object, e As EventArgs) Handles LookUpEditUserRoleName.EditValueChanged

        'Set form access rights
        Dim menuNames(MenuProvider.GetMenuGroupsInMainMenu.Count - 1) As String

        ' The array is sized from one call to GetMenuGroupsInMainMenu and filled from a second, so
        ' both calls must yield the same count; for example, 5 groups fill indices 0 to 4.
        Dim j As Integer = 0
        For Each menu As MenuItem In MenuProvider.GetMenuGroupsInMainMenu
            menuNames(j) = menu.Name
            j += 1
        Next

        ' When the value is Nothing the previous rights stay bound, and SetActiveControls then
        ' leaves the buttons as they were.
        If CType(sender, LookUpEdit).EditValue IsNot Nothing Then

            Dim role As tbl_UserRoleName = CType(CType(sender, LookUpEdit).EditValue, tbl_UserRoleName)

            ' The rows come from m_Context, so edits made in the grid change tracked entities that
            ' Save later submits.
            bsUserRolesFormAccessRights.DataSource = (From r As tbl_UserRolesFormAccessRight In m_Context.tbl_UserRolesFormAccessRights
                                                      Where r.col_UserRoleID = role.col_ID And menuNames.Contains(r.col_MenuGroupName))
        End If

        SetActiveControls()
    End Sub

    ''' <summary>
    ''' A name starting with "#" (IndexOf returns 0) marks a system role. Rename, delete, save and
    ''' populate are disabled, and the grid becomes read-only with no new-item row. Duplicate stays
    ''' enabled so a system role can be copied into an editable one, except when the name contains
    ''' "Enterprise Administrator". A name with "#" elsewhere, such as "Staff#2", is editable here,
    ''' although Delete and the grid's Delete key reject any name that contains "#".
    ''' </summary>
    Private Sub SetActiveControls()

        If LookUpEditUserRoleName.EditValue IsNot Nothing Then

            Dim role As tbl_UserRoleName = CType(LookUpEditUserRoleName.EditValue, tbl_UserRoleName)

            'Check if system role
            If role.col_UserRoleName.IndexOf("#") = 0 Then
                BarButtonItemChangeName.Enabled = False
                BarButtonItemDelete.Enabled = False
                BarButtonItemSave.Enabled = False
                BarButtonItemPopulate.Enabled = False
                GridViewRolePermissions.OptionsBehavior.ReadOnly = True
                GridViewRolePermissions.OptionsView.NewItemRowPosition = Views.Grid.NewItemRowPosition.None
                If role.col_UserRoleName.Contains("Enterprise Administrator") Then
                    BarButtonItemDuplicate.Enabled = False
                Else
                    BarButtonItemDuplicate.Enabled = True
                End If
            Else
                BarButtonItemChangeName.Enabled = True
                BarButtonItemDelete.Enabled = True
                BarButtonItemSave.Enabled = True
                BarButtonItemPopulate.Enabled = True
                GridViewRolePermissions.OptionsBehavior.ReadOnly = False
                GridViewRolePermissions.OptionsView.NewItemRowPosition = Views.Grid.NewItemRowPosition.Bottom
            End If

        End If

    End Sub
#End Region ' LookUpRole_EditValueChanged

#Region "Permission Grid Control"
    ''' <summary>
    ''' When focus moves to another column of an editable grid, the cell editor opens at once, so no
    ''' extra click is needed. Read-only grids (system roles) and read-only columns are skipped.
    ''' </summary>
    Private Sub GridViewRolePermissions_FocusedColumnChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles GridViewRolePermissions.FocusedColumnChanged
        Dim m_grid As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If m_grid.CanShowEditor Then
            If Not m_grid.OptionsBehavior.ReadOnly Then
                'Check if the column is read-only
                If Not m_grid.FocusedColumn.ReadOnly Then
                    m_grid.ShowEditor()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flashes the ribbon group on the main form that matches the focused right's menu group. The
    ''' type check skips the new-item row and empty focus, where GetFocusedRow does not return a
    ''' rights entity.
    ''' </summary>
    Private Sub GridViewRolePermissions_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridViewRolePermissions.FocusedRowChanged

        If TypeOf GridViewRolePermissions.GetFocusedRow Is tbl_UserRolesFormAccessRight Then
            Dim accessRight As tbl_UserRolesFormAccessRight = CType(GridViewRolePermissions.GetFocusedRow, tbl_UserRolesFormAccessRight)
            Main.FlashRibbonGroup(accessRight.col_MenuGroupName)
        End If

    End Sub

    ''' <summary>
    ''' Each row added through the grid's bottom row is stamped with the current user and attached
    ''' to the selected role. Setting the tbl_UserRoleName association is what links the row to the
    ''' role when the changes are submitted.
    ''' </summary>
    Private Sub GridViewRolePermissions_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridViewRolePermissions.InitNewRow

        If LookUpEditUserRoleName.EditValue IsNot Nothing Then

            Dim m_PermissionGrid As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

            If TypeOf m_PermissionGrid.GetRow(e.RowHandle) Is tbl_UserRolesFormAccessRight Then
                Dim accessRights As tbl_UserRolesFormAccessRight = CType(m_PermissionGrid.GetRow(e.RowHandle), tbl_UserRolesFormAccessRight)
                accessRights.col_UserID = User.UserId
                accessRights.tbl_UserRoleName = CType(LookUpEditUserRoleName.EditValue, tbl_UserRoleName)
            End If

        End If
    End Sub
#End Region ' Permission Grid Control

#Region "ControlPanel Toolbar"

#Region "Save"
    ''' <summary>
    ''' Submits all pending edits through m_Context. If the name editor is visible (after New or
    ''' Change Name), the typed name is trimmed, every "#" is removed and the result is written to
    ''' the current role. For a New role, the role is also queued for insert. For example, " #Sales
    ''' " becomes "Sales", which SetActiveControls treats as editable. After a named save the
    ''' controls are rebound, and the role is reselected by its stored ID. Any exception shows the
    ''' validation errors and a message instead.
    ''' </summary>
    Private Sub BarButtonItemSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSave.ItemClick

        Try
            Dim m_Entity As tbl_UserRoleName
            Dim m_IsNew As Boolean = False

            ' Current is the role that Change Name positioned on, or the row that New added; both
            ' handlers set Position before Save runs.
            m_Entity = CType(bsUserRoleNames.Current, tbl_UserRoleName)
            If lciNewName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always Then
                m_IsNew = True
                m_Entity.col_UserRoleName = TextEditNewName.Text.Trim.Replace("#", "")
                BarButtonItemDuplicate.Enabled = True
                BarButtonItemDelete.Enabled = True
                BarButtonItemNew.Enabled = True
                lciNewName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                lciRoleNameLookup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                ' m_IsAddNew separates a new role, which must be inserted, from a rename of an
                ' existing role that the context already tracks.
                If m_IsAddNew Then
                    m_Context.tbl_UserRoleNames.InsertOnSubmit(m_Entity)
                    m_IsAddNew = False
                End If
            End If

            ' Validate commits any pending edit in the focused control, such as an open grid cell,
            ' before the changes are submitted.
            Me.Validate()
            m_Context.SubmitChanges()

            ' col_ID is read after SubmitChanges, so for an inserted role it holds the newly
            ' assigned ID. The lookup is then set to the copy loaded by the rebuilt context.
            If m_IsNew Then
                BindControls()
                LookUpEditUserRoleName.EditValue =
                    (From u As tbl_UserRoleName In m_Context.tbl_UserRoleNames
                     Where u.col_ID = m_Entity.col_ID).FirstOrDefault
            End If
        Catch ex As Exception
            ' DisplayErrors moves the rights grid to the first right that has errors, so the user
            ' sees which record failed.
            Me.DisplayErrors()
            XtraMessageBox.Show(StringsRes.FormRecordErrorsExistPleaseCorrect,
                                My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region ' Save

#Region "Duplicate"
    ''' <summary>
    ''' Copies the selected role into a new role named with GlossaryRes.Copy in parentheses after
    ''' the old name. Every "#" is removed, so "#Cashier" yields an editable "Cashier (...)" role.
    ''' The AD group and student flag are copied, the system-administrator flag is cleared and the
    ''' current user is recorded. Each access right is cloned onto the new role, and one
    ''' SubmitChanges inserts the role and its rights together.
    ''' </summary>
    Private Sub BarButtonItemDuplicate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDuplicate.ItemClick

        If LookUpEditUserRoleName.EditValue IsNot Nothing Then


            Dim userRoleName As tbl_UserRoleName
            userRoleName = CType(LookUpEditUserRoleName.EditValue, tbl_UserRoleName)
            Dim newUserRoleName As New tbl_UserRoleName

            With newUserRoleName
                .col_ADSecurityGroupID = userRoleName.col_ADSecurityGroupID
                .col_IsStudent = userRoleName.col_IsStudent
                .col_IsSystemAdministrator = 0
                .col_UserID = User.UserId
                .col_UserRoleName = (userRoleName.col_UserRoleName & " (" & GlossaryRes.Copy & ")").Replace("#", "")
            End With
            m_Context.tbl_UserRoleNames.InsertOnSubmit(newUserRoleName)

            For Each item As tbl_UserRolesFormAccessRight In userRoleName.tbl_UserRolesFormAccessRights
                Dim newItem As New tbl_UserRolesFormAccessRight

                With newItem
                    .col_AccessPermissionID = item.col_AccessPermissionID
                    .col_MenuGroupName = item.col_MenuGroupName
                    ' Assigning the association rather than an ID lets the context supply the new
                    ' role's ID when both rows are inserted in the same submit.
                    .tbl_UserRoleName = newUserRoleName
                    .col_UserID = User.UserId
                End With
                m_Context.tbl_UserRolesFormAccessRights.InsertOnSubmit(newItem)
            Next

            m_Context.SubmitChanges()
            Me.BindControls()
            LookUpEditUserRoleName.Text = newUserRoleName.col_UserRoleName
            ' Selects the new role through the rebuilt context, using the ID assigned on insert.
            LookUpEditUserRoleName.EditValue =
                (From r As tbl_UserRoleName In m_Context.tbl_UserRoleNames
                 Where r.col_ID = newUserRoleName.col_ID).FirstOrDefault
            m_IsAddNew = False
        End If

    End Sub
#End Region ' Duplicate

#Region "Delete"
    ''' <summary>
    ''' Deletes the selected role after confirmation. Names containing "#" are refused, and so are
    ''' roles still linked to any user through tbl_Users. After deletion the list is rebound and the
    ''' first role is selected.
    ''' </summary>
    Private Sub BarButtonItemDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemDelete.ItemClick
        If LookUpEditUserRoleName.EditValue IsNot Nothing Then
            Dim userRoleName As tbl_UserRoleName
            userRoleName = CType(LookUpEditUserRoleName.EditValue, tbl_UserRoleName)
            If userRoleName.col_UserRoleName.IndexOf("#") = -1 Then
                If XtraMessageBox.Show(StringsRes.DeleteItem, StringsRes.ConfirmDelete, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' This check runs only after the user answers Yes, so the user confirms before
                    ' learning that the role is in use.
                    If userRoleName.tbl_Users.Any Then
                        XtraMessageBox.Show(StringsRes.SelectedRoleInUseCannotBeDeleted,
                                       My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    m_Context.tbl_UserRoleNames.DeleteOnSubmit(userRoleName)
                    m_Context.SubmitChanges()
                    BindControls()
                    LookUpEditUserRoleName.EditValue = bsUserRoleNames(0)
                End If
            Else
                XtraMessageBox.Show(StringsRes.CannotDeleteSystemDefinedRole,
                                           My.Application.Info.ProductName, _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        ' Any Delete click, whether confirmed or not, ends a pending New.
        m_IsAddNew = False

    End Sub
#End Region ' Delete

#Region "Grid Record Delete KeyUp Event"
    ''' <summary>
    ''' The Delete key removes the focused right after confirmation, but only for an editable role
    ''' in a writable grid. The row is queued for deletion in m_Context and removed from the grid at
    ''' once; it leaves the database on the next Save.
    ''' </summary>
    Private Sub GridViewRolePermissions_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewRolePermissions.KeyUp

        Select Case e.KeyCode
            Case Keys.Delete
                Dim m_UserRolePermissionRight As tbl_UserRolesFormAccessRight = CType(GridViewRolePermissions.GetRow(GridViewRolePermissions.FocusedRowHandle), tbl_UserRolesFormAccessRight)
                ' This test rejects a role that contains "#" anywhere, which is stricter than the
                ' leading-"#" test in SetActiveControls.
                If m_UserRolePermissionRight IsNot Nothing AndAlso Not m_UserRolePermissionRight.tbl_UserRoleName.col_UserRoleName.Contains("#") Then
                    If Not GridViewRolePermissions.OptionsBehavior.ReadOnly Then
                        If XtraMessageBox.Show(StringsRes.DeleteItem, StringsRes.ConfirmDelete, _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                            'Delete record
                            If m_UserRolePermissionRight IsNot Nothing Then
                                m_Context.tbl_UserRolesFormAccessRights.DeleteOnSubmit(m_UserRolePermissionRight)
                                GridViewRolePermissions.DeleteRow(GridViewRolePermissions.FocusedRowHandle)
                            End If
                        End If
                    End If
                End If

        End Select
    End Sub
#End Region ' Record Delete KeyUp Event

#Region "Permission grid Editors Highlighting"
    ''' <summary>
    ''' Paints the active cell editor yellow so the cell being edited stands out.
    ''' </summary>
    Private Sub GridViewRolePermissions_ShownEditor(sender As Object, e As EventArgs) Handles GridViewRolePermissions.ShownEditor

        Dim m_view As DevExpress.XtraGrid.Views.Grid.GridView
        m_view = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        m_view.ActiveEditor.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Opening the editor when the grid gains focus mirrors FocusedColumnChanged, so tabbing into
    ''' the grid lands directly in an editable cell.
    ''' </summary>
    Private Sub GridControlUserRolesFormAccessRight_GotFocus(sender As Object, e As EventArgs) Handles GridControlUserRolesFormAccessRight.GotFocus
        Dim m_GridView As DevExpress.XtraGrid.Views.Grid.GridView

        'Get a reference to the active Grid
        m_GridView = DirectCast(CType(sender, DevExpress.XtraGrid.GridControl).Views.Item(0), DevExpress.XtraGrid.Views.Grid.GridView)
        'Check if the current control is overall focused
        If m_GridView.GridControl.Focused Then
            'Check if the editor can be shown
            If m_GridView.CanShowEditor Then
                If Not m_GridView.OptionsBehavior.ReadOnly Then
                    'Check if the column is read-only
                    If Not m_GridView.FocusedColumn.ReadOnly Then
                        'Display the editor
                        m_GridView.ShowEditor()
                    End If
                End If
            End If
        End If
    End Sub
#End Region ' Permission grid Editors Highlighting

#Region "Permission Control ProcessGridKey Override"
    ''' <summary>
    ''' Tab and Enter leave the grid at its edges instead of wrapping. When rows can be added, the
    ''' forward exit happens from the last visible column of the new-item row, where GetRow returns
    ''' Nothing. Otherwise it happens from the last column of the last row. With Shift, leaving the
    ''' first column of the first row moves focus backwards. CloseEditor runs first so the typed
    ''' value is kept.
    ''' </summary>
    Private Sub GridControlUserRolesFormAccessRight_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlUserRolesFormAccessRight.ProcessGridKey
        If e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Enter Then
            Dim m_grid As DevExpress.XtraGrid.GridControl = TryCast(sender, DevExpress.XtraGrid.GridControl)
            Dim m_view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(m_grid.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView)

            ' DefaultBoolean.Default counts as allowing added rows, the same as True.
            If m_view.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True] OrElse m_view.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[Default] Then
                'Check for end of tabbing conditions...
                If e.Modifiers = 0 AndAlso m_view.GetRow(m_view.FocusedRowHandle) Is Nothing AndAlso m_view.FocusedColumn.VisibleIndex = m_view.VisibleColumns.Count - 1 Then
                    'Tabbing past end of row...so don't allow it
                    If m_view.IsEditing Then
                        m_view.CloseEditor()
                    End If

                    'Let [Parent] control know that we want to focus on the next control
                    Me.SelectNextControl(m_grid, True, True, True, True)
                    e.Handled = True
                ElseIf e.Modifiers = Keys.Shift AndAlso m_view.IsFirstRow AndAlso m_view.FocusedColumn.VisibleIndex = 0 Then
                    'Tabbing backwards past first row...so don't allow it
                    If m_view.IsEditing Then
                        m_view.CloseEditor()
                    End If

                    'Let [Parent] control know that we want to focus on the next control
                    Me.SelectNextControl(m_grid, False, True, True, True)
                    e.Handled = True
                ElseIf e.Modifiers = Keys.Shift Then
                    'Tabbing backwards
                    If m_view.FocusedColumn.VisibleIndex <> m_view.VisibleColumns.Count - 1 Then
                        ' In this branch, Shift with any column other than the last moves focus to
                        ' the previous control. With 3 visible columns, only index 2 lets
                        ' Shift+Tab stay inside the grid.
                        Me.SelectNextControl(m_grid, False, True, True, True)
                        e.Handled = True
                    End If
                End If
            Else
                'Check for end of tabbing conditions...
                If e.Modifiers = 0 AndAlso m_view.IsLastRow AndAlso m_view.FocusedColumn.VisibleIndex = m_view.VisibleColumns.Count - 1 Then
                    'Tabbing past end of row...so don't allow it
                    If m_view.IsEditing Then
                        m_view.CloseEditor()
                    End If

                    'Let [Parent] control know that we want to focus on the next control
                    Me.SelectNextControl(m_grid, True, True, True, True)
                    e.Handled = True
                ElseIf e.Modifiers = Keys.Shift AndAlso m_view.IsFirstRow AndAlso m_view.FocusedColumn.VisibleIndex = 0 Then
                    'Tabbing backwards past first row...so don't allow it
                    If m_view.IsEditing Then
                        m_view.CloseEditor()
                    End If

                    'Let [Parent] control know that we want to focus on the next control
                    Me.SelectNextControl(m_grid, False, True, True, True)
                    e.Handled = True
                End If
            End If
        End If

    End Sub
#End Region ' Permission Control ProcessGridKey Override

#Region "DisplayErrors"
    ''' <summary>
    ''' Refreshes the error provider and the grid so that error markers appear. If the current role
    ''' itself has no errors, the rights binding moves to the first right with errors, which makes
    ''' it the focused row. HasErrors comes from the entity classes.
    ''' </summary>
    Private Sub DisplayErrors()

        DxErrorProvider1.UpdateBinding()
        Me.GridViewRolePermissions.RefreshData()

        'Show the error icon and tooltip on the record header
        If Me.bsUserRoleNames.Position > -1 Then
            Dim role As tbl_UserRoleName = DirectCast(Me.bsUserRoleNames.Current, tbl_UserRoleName)
            'If the current role record has no errors then 
            'check if any of the form access rights have error. Set the selected record
            'to that record.
            If Not role.HasErrors Then
                For jj As Integer = 0 To Me.bsUserRolesFormAccessRights.Count - 1
                    Dim formRight As tbl_UserRolesFormAccessRight = DirectCast(Me.bsUserRolesFormAccessRights(jj), tbl_UserRolesFormAccessRight)
                    If formRight.HasErrors Then
                        Me.bsUserRolesFormAccessRights.Position = jj
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub
#End Region ' DisplayErrors

#End Region ' ControlPanel Toolbar

#Region "Name Change/New"
    ''' <summary>
    ''' Shows the name editor filled with the selected role's name and disables Duplicate, Delete
    ''' and New until Save. The loop positions bsUserRoleNames on the same role by ID, because Save
    ''' writes the new name to bsUserRoleNames.Current, not to the lookup's value.
    ''' </summary>
    Private Sub BarButtonItemChangeName_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemChangeName.ItemClick

        Dim UserRoleName As tbl_UserRoleName = CType(LookUpEditUserRoleName.GetSelectedDataRow, tbl_UserRoleName)

        If UserRoleName IsNot Nothing Then
            TextEditNewName.Text = UserRoleName.col_UserRoleName
            lciNewName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            TextEditNewName.Focus()
            BarButtonItemSave.Enabled = True
            BarButtonItemDuplicate.Enabled = False
            BarButtonItemDelete.Enabled = False
            BarButtonItemNew.Enabled = False

            For ii As Integer = 0 To bsUserRoleNames.Count - 1
                Dim r As tbl_UserRoleName = CType(bsUserRoleNames(ii), tbl_UserRoleName)
                If r.col_ID = UserRoleName.col_ID Then
                    bsUserRoleNames.Position = ii
                    Exit For
                End If
            Next
        End If

        m_IsAddNew = False

    End Sub

    ''' <summary>
    ''' Adds a blank role to bsUserRoleNames and makes it current. The lookup is swapped for the
    ''' name editor, which shows a placeholder name. Defaults are set: current user, no admin or
    ''' student flag, no AD group. m_IsAddNew tells Save to insert the role, and the rights grid is
    ''' cleared because the role has no rights yet.
    ''' </summary>
    Private Sub BarButtonItemNew_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemNew.ItemClick
        Dim UserRoleName As tbl_UserRoleName
        BarButtonItemDuplicate.Enabled = False
        BarButtonItemDelete.Enabled = False
        BarButtonItemNew.Enabled = False
        BarButtonItemSave.Enabled = True
        TextEditNewName.Text = "[" & StringsRes.Role & "]"
        ' AddNew adds the object only to the binding list; it reaches the database through
        ' InsertOnSubmit in Save.
        UserRoleName = CType(bsUserRoleNames.AddNew, tbl_UserRoleName)
        bsUserRoleNames.Position = bsUserRoleNames.IndexOf(UserRoleName)
        lciNewName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        lciRoleNameLookup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        TextEditNewName.Focus()
        With UserRoleName
            .col_UserID = User.UserId
            .col_IsSystemAdministrator = 0
            .col_IsStudent = 0
            .col_ADSecurityGroupID = Nothing
        End With

        m_IsAddNew = True
        bsUserRolesFormAccessRights.DataSource = Nothing
    End Sub
#End Region ' Name Change/New

#Region "Populate"
    ''' <summary>
    ''' Adds one right for each main-menu group that the selected role does not yet cover, using the
    ''' enterprise default access right, then submits, rebinds and reselects the role. A second run
    ''' adds nothing, because groups that already have a right are skipped. Errors from
    ''' SubmitChanges appear as a plain message, and the form is rebound either way.
    ''' </summary>
    Private Sub BarButtonItemPopulate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemPopulate.ItemClick
        If LookUpEditUserRoleName.EditValue IsNot Nothing Then
            Dim UserRoleName As tbl_UserRoleName
            UserRoleName = CType(LookUpEditUserRoleName.EditValue, tbl_UserRoleName)

            For Each menuItem As MenuItem In MenuProvider.GetMenuGroupsInMainMenu
                If UserRoleName.tbl_UserRolesFormAccessRights.Any(Function(r) r.col_MenuGroupName = menuItem.Name) Then Continue For
                Dim permissions As New tbl_UserRolesFormAccessRight
                With permissions
                    .col_MenuGroupName = menuItem.Name
                    .col_AccessPermissionID = CInt(Settings.Enterprise.DefaultFormAccessRight)
                    .col_UserID = 0  'Admin created
                    .tbl_UserRoleName = UserRoleName
                End With
                m_Context.tbl_UserRolesFormAccessRights.InsertOnSubmit(permissions)
            Next
            Try
                m_Context.SubmitChanges()
            Catch ex As Exception
                XtraMessageBox.Show(ex.Message)
            End Try

            Me.BindControls()

            LookUpEditUserRoleName.EditValue =
                (From r As tbl_UserRoleName In m_Context.tbl_UserRoleNames
                 Where r.col_ID = UserRoleName.col_ID).FirstOrDefault

        End If
        ' Like Delete and Change Name, this ends any pending New.
        m_IsAddNew = False
    End Sub
#End Region ' Populate


End Class
