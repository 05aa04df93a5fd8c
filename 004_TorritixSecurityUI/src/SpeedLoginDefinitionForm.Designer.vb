<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SpeedLoginDefinitionForm
    Inherits Torritix.Journal.BaseForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeedLoginDefinitionForm))
        Me.LayoutControlMain = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlUserAccountClient = New DevExpress.XtraGrid.GridControl()
        Me.bsUserAccountClient = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewUserAccountClient = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcAccountClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditAccountClient = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsAccountClient = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcDepartment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditDepartment = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bsDepartment = New System.Windows.Forms.BindingSource(Me.components)
        Me.gcSpeedLogin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEditSpeedLogin = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemSave = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lciUserAccountClient = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlMain.SuspendLayout()
        CType(Me.GridControlUserAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsUserAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewUserAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEditSpeedLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciUserAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlMain
        '
        Me.LayoutControlMain.Controls.Add(Me.GridControlUserAccountClient)
        resources.ApplyResources(Me.LayoutControlMain, "LayoutControlMain")
        Me.LayoutControlMain.Name = "LayoutControlMain"
        Me.LayoutControlMain.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlMain.Root = Me.LayoutControlGroup1
        '
        'GridControlUserAccountClient
        '
        Me.GridControlUserAccountClient.DataSource = Me.bsUserAccountClient
        resources.ApplyResources(Me.GridControlUserAccountClient, "GridControlUserAccountClient")
        Me.GridControlUserAccountClient.MainView = Me.GridViewUserAccountClient
        Me.GridControlUserAccountClient.MenuManager = Me.BarManager1
        Me.GridControlUserAccountClient.Name = "GridControlUserAccountClient"
        Me.GridControlUserAccountClient.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditAccountClient, Me.RepositoryItemLookUpEditDepartment, Me.RepositoryItemTextEditSpeedLogin})
        Me.GridControlUserAccountClient.ShowOnlyPredefinedDetails = True
        Me.GridControlUserAccountClient.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewUserAccountClient})
        '
        'bsUserAccountClient
        '
        Me.bsUserAccountClient.AllowNew = False
        Me.bsUserAccountClient.DataSource = GetType(Torritix.Data.tbl_UserAccountClient)
        '
        'GridViewUserAccountClient
        '
        Me.GridViewUserAccountClient.Appearance.FocusedCell.BackColor = CType(resources.GetObject("GridViewUserAccountClient.Appearance.FocusedCell.BackColor"), System.Drawing.Color)
        Me.GridViewUserAccountClient.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridViewUserAccountClient.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcAccountClient, Me.gcDepartment, Me.gcSpeedLogin})
        Me.GridViewUserAccountClient.GridControl = Me.GridControlUserAccountClient
        Me.GridViewUserAccountClient.Name = "GridViewUserAccountClient"
        Me.GridViewUserAccountClient.OptionsView.ShowGroupPanel = False
        '
        'gcAccountClient
        '
        resources.ApplyResources(Me.gcAccountClient, "gcAccountClient")
        Me.gcAccountClient.ColumnEdit = Me.RepositoryItemLookUpEditAccountClient
        Me.gcAccountClient.FieldName = "tbl_AccountClient"
        Me.gcAccountClient.Name = "gcAccountClient"
        Me.gcAccountClient.OptionsColumn.AllowEdit = False
        Me.gcAccountClient.OptionsColumn.AllowFocus = False
        Me.gcAccountClient.OptionsColumn.ReadOnly = True
        Me.gcAccountClient.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemLookUpEditAccountClient
        '
        resources.ApplyResources(Me.RepositoryItemLookUpEditAccountClient, "RepositoryItemLookUpEditAccountClient")
        Me.RepositoryItemLookUpEditAccountClient.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemLookUpEditAccountClient.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEditAccountClient.DataSource = Me.bsAccountClient
        Me.RepositoryItemLookUpEditAccountClient.DisplayMember = "col_Name"
        Me.RepositoryItemLookUpEditAccountClient.Name = "RepositoryItemLookUpEditAccountClient"
        '
        'bsAccountClient
        '
        Me.bsAccountClient.AllowNew = False
        Me.bsAccountClient.DataSource = GetType(Torritix.Data.tbl_AccountClient)
        '
        'gcDepartment
        '
        resources.ApplyResources(Me.gcDepartment, "gcDepartment")
        Me.gcDepartment.ColumnEdit = Me.RepositoryItemLookUpEditDepartment
        Me.gcDepartment.FieldName = "tbl_Department"
        Me.gcDepartment.Name = "gcDepartment"
        Me.gcDepartment.OptionsColumn.AllowEdit = False
        Me.gcDepartment.OptionsColumn.AllowFocus = False
        Me.gcDepartment.OptionsColumn.ReadOnly = True
        Me.gcDepartment.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemLookUpEditDepartment
        '
        resources.ApplyResources(Me.RepositoryItemLookUpEditDepartment, "RepositoryItemLookUpEditDepartment")
        Me.RepositoryItemLookUpEditDepartment.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemLookUpEditDepartment.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEditDepartment.DataSource = Me.bsDepartment
        Me.RepositoryItemLookUpEditDepartment.DisplayMember = "col_Department"
        Me.RepositoryItemLookUpEditDepartment.Name = "RepositoryItemLookUpEditDepartment"
        '
        'bsDepartment
        '
        Me.bsDepartment.AllowNew = False
        Me.bsDepartment.DataSource = GetType(Torritix.Data.tbl_Department)
        '
        'gcSpeedLogin
        '
        resources.ApplyResources(Me.gcSpeedLogin, "gcSpeedLogin")
        Me.gcSpeedLogin.ColumnEdit = Me.RepositoryItemTextEditSpeedLogin
        Me.gcSpeedLogin.FieldName = "DecryptedSpeedLogin"
        Me.gcSpeedLogin.Name = "gcSpeedLogin"
        Me.gcSpeedLogin.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemTextEditSpeedLogin
        '
        resources.ApplyResources(Me.RepositoryItemTextEditSpeedLogin, "RepositoryItemTextEditSpeedLogin")
        Me.RepositoryItemTextEditSpeedLogin.Name = "RepositoryItemTextEditSpeedLogin"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemSave})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 2
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSave)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonItemSave
        '
        resources.ApplyResources(Me.BarButtonItemSave, "BarButtonItemSave")
        Me.BarButtonItemSave.Id = 0
        Me.BarButtonItemSave.Name = "BarButtonItemSave"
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
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciUserAccountClient})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(515, 396)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lciUserAccountClient
        '
        Me.lciUserAccountClient.Control = Me.GridControlUserAccountClient
        resources.ApplyResources(Me.lciUserAccountClient, "lciUserAccountClient")
        Me.lciUserAccountClient.Location = New System.Drawing.Point(0, 0)
        Me.lciUserAccountClient.Name = "lciUserAccountClient"
        Me.lciUserAccountClient.Size = New System.Drawing.Size(505, 386)
        Me.lciUserAccountClient.TextLocation = DevExpress.Utils.Locations.Left
        Me.lciUserAccountClient.TextSize = New System.Drawing.Size(0, 0)
        Me.lciUserAccountClient.TextToControlDistance = 0
        Me.lciUserAccountClient.TextVisible = False
        '
        'SpeedLoginDefinitionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControlMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "SpeedLoginDefinitionForm"
        CType(Me.LayoutControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlMain.ResumeLayout(False)
        CType(Me.GridControlUserAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsUserAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewUserAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEditSpeedLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciUserAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControlMain As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GridControlUserAccountClient As DevExpress.XtraGrid.GridControl
    Friend WithEvents bsUserAccountClient As System.Windows.Forms.BindingSource
    Friend WithEvents GridViewUserAccountClient As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcAccountClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditAccountClient As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents bsAccountClient As System.Windows.Forms.BindingSource
    Friend WithEvents gcDepartment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditDepartment As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents bsDepartment As System.Windows.Forms.BindingSource
    Friend WithEvents gcSpeedLogin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents lciUserAccountClient As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RepositoryItemTextEditSpeedLogin As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarButtonItemSave As DevExpress.XtraBars.BarButtonItem
End Class
