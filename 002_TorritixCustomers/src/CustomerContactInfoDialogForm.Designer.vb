<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerContactInfoDialogForm
    Inherits Journal.BaseForm

    'UserControl j e preko Dispose metode ukloniti listu nad kojom se upravlja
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

    'Potrebno je za Windows Form dizajner
    Private components As System.ComponentModel.IContainer

    'NAPOMENA: Sljedeća procedura potrebna je za Windows Form dizajner
    'Modificirati je upotrebom Windows dizajnera obrazaca. 
    'Ne modificirajte je upotrebom ureğivača koda.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerContactInfoDialogForm))
        Me.SimpleButtonOK = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlCustomerContactInfo = New DevExpress.XtraGrid.GridControl()
        Me.GridViewContactInfo = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnContactType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditContactType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumnContactTypeValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEditContactValue = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemGrid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridControlCustomerContactInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewContactInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditContactType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEditContactValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButtonOK
        '
        resources.ApplyResources(Me.SimpleButtonOK, "SimpleButtonOK")
        Me.SimpleButtonOK.Name = "SimpleButtonOK"
        Me.SimpleButtonOK.StyleController = Me.LayoutControl1
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SimpleButtonOK)
        Me.LayoutControl1.Controls.Add(Me.GridControlCustomerContactInfo)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'GridControlCustomerContactInfo
        '
        resources.ApplyResources(Me.GridControlCustomerContactInfo, "GridControlCustomerContactInfo")
        Me.GridControlCustomerContactInfo.MainView = Me.GridViewContactInfo
        Me.GridControlCustomerContactInfo.Name = "GridControlCustomerContactInfo"
        Me.GridControlCustomerContactInfo.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditContactType, Me.RepositoryItemTextEditContactValue})
        Me.GridControlCustomerContactInfo.ShowOnlyPredefinedDetails = True
        Me.GridControlCustomerContactInfo.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewContactInfo})
        '
        'GridViewContactInfo
        '
        Me.GridViewContactInfo.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnContactType, Me.GridColumnContactTypeValue})
        Me.GridViewContactInfo.GridControl = Me.GridControlCustomerContactInfo
        Me.GridViewContactInfo.Name = "GridViewContactInfo"
        Me.GridViewContactInfo.OptionsCustomization.AllowGroup = False
        Me.GridViewContactInfo.OptionsFilter.AllowColumnMRUFilterList = False
        Me.GridViewContactInfo.OptionsFilter.AllowFilterEditor = False
        Me.GridViewContactInfo.OptionsFind.AllowFindPanel = False
        Me.GridViewContactInfo.OptionsView.ShowGroupPanel = False
        Me.GridViewContactInfo.OptionsView.ShowIndicator = False
        Me.GridViewContactInfo.OptionsView.ShowViewCaption = True
        resources.ApplyResources(Me.GridViewContactInfo, "GridViewContactInfo")
        '
        'GridColumnContactType
        '
        resources.ApplyResources(Me.GridColumnContactType, "GridColumnContactType")
        Me.GridColumnContactType.ColumnEdit = Me.RepositoryItemLookUpEditContactType
        Me.GridColumnContactType.FieldName = "col_ContactTypeID"
        Me.GridColumnContactType.Name = "GridColumnContactType"
        Me.GridColumnContactType.OptionsColumn.AllowEdit = False
        Me.GridColumnContactType.OptionsColumn.AllowFocus = False
        Me.GridColumnContactType.OptionsColumn.ReadOnly = True
        '
        'RepositoryItemLookUpEditContactType
        '
        resources.ApplyResources(Me.RepositoryItemLookUpEditContactType, "RepositoryItemLookUpEditContactType")
        Me.RepositoryItemLookUpEditContactType.Name = "RepositoryItemLookUpEditContactType"
        '
        'GridColumnContactTypeValue
        '
        resources.ApplyResources(Me.GridColumnContactTypeValue, "GridColumnContactTypeValue")
        Me.GridColumnContactTypeValue.ColumnEdit = Me.RepositoryItemTextEditContactValue
        Me.GridColumnContactTypeValue.FieldName = "col_ContactValue"
        Me.GridColumnContactTypeValue.Name = "GridColumnContactTypeValue"
        '
        'RepositoryItemTextEditContactValue
        '
        resources.ApplyResources(Me.RepositoryItemTextEditContactValue, "RepositoryItemTextEditContactValue")
        Me.RepositoryItemTextEditContactValue.Name = "RepositoryItemTextEditContactValue"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemGrid, Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.EmptySpaceItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(417, 205)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemGrid
        '
        Me.LayoutControlItemGrid.Control = Me.GridControlCustomerContactInfo
        Me.LayoutControlItemGrid.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemGrid.Name = "LayoutControlItemGrid"
        Me.LayoutControlItemGrid.Size = New System.Drawing.Size(407, 154)
        Me.LayoutControlItemGrid.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemGrid.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButtonOK
        Me.LayoutControlItem1.Location = New System.Drawing.Point(159, 169)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(86, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 154)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(407, 15)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 169)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(159, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(245, 169)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(162, 26)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'CustomerContactInfoDialogForm
        '
        Me.AcceptButton = Me.SimpleButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerContactInfoDialogForm"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridControlCustomerContactInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewContactInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditContactType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEditContactValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SimpleButtonOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridControlCustomerContactInfo As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewContactInfo As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnContactType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnContactTypeValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditContactType As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemTextEditContactValue As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemGrid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem

End Class
