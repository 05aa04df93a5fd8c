<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserRoleAccessControlForm
    Inherits Torritix.Journal.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserRoleAccessControlForm))
        Me.LayoutControlMain = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditNewName = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemNew = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDuplicate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemChangeName = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPopulate = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.LookUpEditUserRoleName = New DevExpress.XtraEditors.LookUpEdit()
        Me.bsUserRoleNames = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControlUserRolesFormAccessRight = New DevExpress.XtraGrid.GridControl()
        Me.bsUserRolesFormAccessRights = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewRolePermissions = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcMenuGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookupEditMenuGroupName = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.gcAccessPermissionID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riLookUpEditAccessPermission = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciPermissionsGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcgSelectRole = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciRoleNameLookup = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciNewName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlMain.SuspendLayout()
        CType(Me.TextEditNewName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditUserRoleName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUserRoleNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlUserRolesFormAccessRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUserRolesFormAccessRights, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewRolePermissions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookupEditMenuGroupName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riLookUpEditAccessPermission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciPermissionsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcgSelectRole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciRoleNameLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciNewName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlMain
        '
        Me.LayoutControlMain.Controls.Add(Me.TextEditNewName)
        Me.LayoutControlMain.Controls.Add(Me.LookUpEditUserRoleName)
        Me.LayoutControlMain.Controls.Add(Me.GridControlUserRolesFormAccessRight)
        resources.ApplyResources(Me.LayoutControlMain, "LayoutControlMain")
        Me.LayoutControlMain.Name = "LayoutControlMain"
        Me.LayoutControlMain.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlMain.Root = Me.LayoutControlGroup1
        '
        'TextEditNewName
        '
        resources.ApplyResources(Me.TextEditNewName, "TextEditNewName")
        Me.TextEditNewName.MenuManager = Me.BarManager1
        Me.TextEditNewName.Name = "TextEditNewName"
        Me.TextEditNewName.StyleController = Me.LayoutControlMain
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemSave, Me.BarButtonItemDuplicate, Me.BarButtonItemNew, Me.BarButtonItemDelete, Me.BarButtonItemChangeName, Me.BarButtonItemPopulate, Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 7
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemNew), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSave), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDuplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemChangeName), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemPopulate)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonItemNew
        '
        resources.ApplyResources(Me.BarButtonItemNew, "BarButtonItemNew")
        Me.BarButtonItemNew.Id = 2
        Me.BarButtonItemNew.Name = "BarButtonItemNew"
        '
        'BarButtonItemSave
        '
        resources.ApplyResources(Me.BarButtonItemSave, "BarButtonItemSave")
        Me.BarButtonItemSave.Id = 0
        Me.BarButtonItemSave.Name = "BarButtonItemSave"
        '
        'BarButtonItemDelete
        '
        resources.ApplyResources(Me.BarButtonItemDelete, "BarButtonItemDelete")
        Me.BarButtonItemDelete.Id = 3
        Me.BarButtonItemDelete.Name = "BarButtonItemDelete"
        '
        'BarButtonItemDuplicate
        '
        resources.ApplyResources(Me.BarButtonItemDuplicate, "BarButtonItemDuplicate")
        Me.BarButtonItemDuplicate.Id = 1
        Me.BarButtonItemDuplicate.Name = "BarButtonItemDuplicate"
        '
        'BarButtonItemChangeName
        '
        resources.ApplyResources(Me.BarButtonItemChangeName, "BarButtonItemChangeName")
        Me.BarButtonItemChangeName.Id = 4
        Me.BarButtonItemChangeName.Name = "BarButtonItemChangeName"
        '
        'BarButtonItemPopulate
        '
        resources.ApplyResources(Me.BarButtonItemPopulate, "BarButtonItemPopulate")
        Me.BarButtonItemPopulate.Id = 5
        Me.BarButtonItemPopulate.Name = "BarButtonItemPopulate"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 6
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'LookUpEditUserRoleName
        '
        Me.LookUpEditUserRoleName.EnterMoveNextControl = True
        resources.ApplyResources(Me.LookUpEditUserRoleName, "LookUpEditUserRoleName")
        Me.LookUpEditUserRoleName.Name = "LookUpEditUserRoleName"
        Me.LookUpEditUserRoleName.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("LookUpEditUserRoleName.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.LookUpEditUserRoleName.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.LookUpEditUserRoleName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("LookUpEditUserRoleName.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.LookUpEditUserRoleName.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("LookUpEditUserRoleName.Properties.Columns"), resources.GetString("LookUpEditUserRoleName.Properties.Columns1"), CType(resources.GetObject("LookUpEditUserRoleName.Properties.Columns2"), Integer), CType(resources.GetObject("LookUpEditUserRoleName.Properties.Columns3"), DevExpress.Utils.FormatType), resources.GetString("LookUpEditUserRoleName.Properties.Columns4"), CType(resources.GetObject("LookUpEditUserRoleName.Properties.Columns5"), Boolean), CType(resources.GetObject("LookUpEditUserRoleName.Properties.Columns6"), DevExpress.Utils.HorzAlignment))})
        Me.LookUpEditUserRoleName.Properties.DataSource = Me.bsUserRoleNames
        Me.LookUpEditUserRoleName.Properties.DisplayMember = "col_UserRoleName"
        Me.LookUpEditUserRoleName.Properties.NullText = resources.GetString("LookUpEditUserRoleName.Properties.NullText")
        Me.LookUpEditUserRoleName.StyleController = Me.LayoutControlMain
        Me.LookUpEditUserRoleName.Tag = "NotReadOnly"
        '
        'bsUserRoleNames
        '
        Me.bsUserRoleNames.AllowNew = True
        Me.bsUserRoleNames.DataSource = GetType(Torritix.Data.tbl_UserRoleName)
        '
        'GridControlUserRolesFormAccessRight
        '
        Me.GridControlUserRolesFormAccessRight.DataSource = Me.bsUserRolesFormAccessRights
        resources.ApplyResources(Me.GridControlUserRolesFormAccessRight, "GridControlUserRolesFormAccessRight")
        Me.GridControlUserRolesFormAccessRight.MainView = Me.GridViewRolePermissions
        Me.GridControlUserRolesFormAccessRight.Name = "GridControlUserRolesFormAccessRight"
        Me.GridControlUserRolesFormAccessRight.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riLookupEditMenuGroupName, Me.riLookUpEditAccessPermission})
        Me.GridControlUserRolesFormAccessRight.ShowOnlyPredefinedDetails = True
        Me.GridControlUserRolesFormAccessRight.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewRolePermissions})
        '
        'bsUserRolesFormAccessRights
        '
        Me.bsUserRolesFormAccessRights.DataSource = GetType(Torritix.Data.tbl_UserRolesFormAccessRight)
        '
        'GridViewRolePermissions
        '
        Me.GridViewRolePermissions.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcMenuGroupName, Me.gcAccessPermissionID})
        Me.GridViewRolePermissions.GridControl = Me.GridControlUserRolesFormAccessRight
        Me.GridViewRolePermissions.Name = "GridViewRolePermissions"
        Me.GridViewRolePermissions.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewRolePermissions.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridViewRolePermissions.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewRolePermissions.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewRolePermissions.OptionsView.ShowGroupPanel = False
        '
        'gcMenuGroupName
        '
        resources.ApplyResources(Me.gcMenuGroupName, "gcMenuGroupName")
        Me.gcMenuGroupName.ColumnEdit = Me.riLookupEditMenuGroupName
        Me.gcMenuGroupName.FieldName = "col_MenuGroupName"
        Me.gcMenuGroupName.Name = "gcMenuGroupName"
        '
        'riLookupEditMenuGroupName
        '
        resources.ApplyResources(Me.riLookupEditMenuGroupName, "riLookupEditMenuGroupName")
        Me.riLookupEditMenuGroupName.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("riLookupEditMenuGroupName.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.riLookupEditMenuGroupName.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("riLookupEditMenuGroupName.Columns"), resources.GetString("riLookupEditMenuGroupName.Columns1"))})
        Me.riLookupEditMenuGroupName.DisplayMember = "Text"
        Me.riLookupEditMenuGroupName.Name = "riLookupEditMenuGroupName"
        Me.riLookupEditMenuGroupName.ValueMember = "Name"
        '
        'gcAccessPermissionID
        '
        resources.ApplyResources(Me.gcAccessPermissionID, "gcAccessPermissionID")
        Me.gcAccessPermissionID.ColumnEdit = Me.riLookUpEditAccessPermission
        Me.gcAccessPermissionID.FieldName = "col_AccessPermissionID"
        Me.gcAccessPermissionID.Name = "gcAccessPermissionID"
        '
        'riLookUpEditAccessPermission
        '
        resources.ApplyResources(Me.riLookUpEditAccessPermission, "riLookUpEditAccessPermission")
        Me.riLookUpEditAccessPermission.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("riLookUpEditAccessPermission.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.riLookUpEditAccessPermission.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("riLookUpEditAccessPermission.Columns"), resources.GetString("riLookUpEditAccessPermission.Columns1"))})
        Me.riLookUpEditAccessPermission.DisplayMember = "col_LocalizedValue"
        Me.riLookUpEditAccessPermission.Name = "riLookUpEditAccessPermission"
        Me.riLookUpEditAccessPermission.ValueMember = "col_ID"
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciPermissionsGrid, Me.lcgSelectRole})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(817, 556)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciPermissionsGrid
        '
        Me.lciPermissionsGrid.Control = Me.GridControlUserRolesFormAccessRight
        resources.ApplyResources(Me.lciPermissionsGrid, "lciPermissionsGrid")
        Me.lciPermissionsGrid.Location = New System.Drawing.Point(0, 83)
        Me.lciPermissionsGrid.Name = "lciPermissionsGrid"
        Me.lciPermissionsGrid.Size = New System.Drawing.Size(807, 463)
        Me.lciPermissionsGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.lciPermissionsGrid.TextToControlDistance = 0
        Me.lciPermissionsGrid.TextVisible = False
        '
        'lcgSelectRole
        '
        resources.ApplyResources(Me.lcgSelectRole, "lcgSelectRole")
        Me.lcgSelectRole.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciRoleNameLookup, Me.lciNewName})
        Me.lcgSelectRole.Location = New System.Drawing.Point(0, 0)
        Me.lcgSelectRole.Name = "lcgSelectRole"
        Me.lcgSelectRole.Padding = New DevExpress.XtraLayout.Utils.Padding(9, 9, 5, 5)
        Me.lcgSelectRole.Size = New System.Drawing.Size(807, 83)
        '
        'lciRoleNameLookup
        '
        Me.lciRoleNameLookup.Control = Me.LookUpEditUserRoleName
        resources.ApplyResources(Me.lciRoleNameLookup, "lciRoleNameLookup")
        Me.lciRoleNameLookup.Location = New System.Drawing.Point(0, 0)
        Me.lciRoleNameLookup.Name = "lciRoleNameLookup"
        Me.lciRoleNameLookup.Size = New System.Drawing.Size(783, 24)
        Me.lciRoleNameLookup.TextSize = New System.Drawing.Size(80, 13)
        '
        'lciNewName
        '
        Me.lciNewName.Control = Me.TextEditNewName
        resources.ApplyResources(Me.lciNewName, "lciNewName")
        Me.lciNewName.Location = New System.Drawing.Point(0, 24)
        Me.lciNewName.Name = "lciNewName"
        Me.lciNewName.Size = New System.Drawing.Size(783, 24)
        Me.lciNewName.TextSize = New System.Drawing.Size(80, 13)
        Me.lciNewName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        Me.DxErrorProvider1.DataSource = Me.bsUserRoleNames
        '
        'UserRoleAccessControlForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControlMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Name = "UserRoleAccessControlForm"
        Me.NormalBounds = New System.Drawing.Rectangle(15, 15, 305, 298)
        Me.NormalSize = New System.Drawing.Size(305, 298)
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlMain.ResumeLayout(False)
        CType(Me.TextEditNewName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditUserRoleName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUserRoleNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlUserRolesFormAccessRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUserRolesFormAccessRights, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewRolePermissions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookupEditMenuGroupName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riLookUpEditAccessPermission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciPermissionsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgSelectRole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciRoleNameLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciNewName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControlMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LookUpEditUserRoleName As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents GridControlUserRolesFormAccessRight As DevExpress.XtraGrid.GridControl
    Friend WithEvents bsUserRolesFormAccessRights As System.Windows.Forms.BindingSource
    Friend WithEvents GridViewRolePermissions As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcMenuGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcAccessPermissionID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciPermissionsGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcgSelectRole As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciRoleNameLookup As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents bsUserRoleNames As System.Windows.Forms.BindingSource
    Friend WithEvents riLookupEditMenuGroupName As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents riLookUpEditAccessPermission As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItemSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItemDuplicate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents TextEditNewName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BarButtonItemChangeName As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lciNewName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarButtonItemPopulate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
