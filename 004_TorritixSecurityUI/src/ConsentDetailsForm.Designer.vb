<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsentDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsentDetailsForm))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlConsents = New DevExpress.XtraGrid.GridControl()
        Me.GridViewConsents = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoExEditTitle = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.GridColumnAcceptancePrompt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoExEditPrompt = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.GridColumnResponseType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditResponseTypes = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumnSigned = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnModified = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUser = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnContent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoExEditContent = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.GridColumnActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditActive = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnIsUsed = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditIsUsed = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrintConsents = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemClose = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemLookUpEditResponseSource = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridControlConsents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewConsents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEditTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEditPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditResponseTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEditContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditIsUsed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditResponseSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GridControlConsents)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.LayoutVersion = "1.192.3.0"
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'GridControlConsents
        '
        resources.ApplyResources(Me.GridControlConsents, "GridControlConsents")
        Me.GridControlConsents.MainView = Me.GridViewConsents
        Me.GridControlConsents.MenuManager = Me.BarManager1
        Me.GridControlConsents.Name = "GridControlConsents"
        Me.GridControlConsents.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditResponseTypes, Me.RepositoryItemLookUpEditResponseSource, Me.RepositoryItemCheckEditActive, Me.RepositoryItemCheckEditIsUsed, Me.RepositoryItemMemoExEditTitle, Me.RepositoryItemMemoExEditPrompt, Me.RepositoryItemMemoExEditContent})
        Me.GridControlConsents.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewConsents})
        '
        'GridViewConsents
        '
        Me.GridViewConsents.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnTitle, Me.GridColumnAcceptancePrompt, Me.GridColumnResponseType, Me.GridColumnSigned, Me.GridColumnModified, Me.GridColumnUser, Me.GridColumnContent, Me.GridColumnActive, Me.GridColumnIsUsed})
        Me.GridViewConsents.GridControl = Me.GridControlConsents
        Me.GridViewConsents.Name = "GridViewConsents"
        Me.GridViewConsents.OptionsView.ShowGroupPanel = False
        '
        'GridColumnTitle
        '
        resources.ApplyResources(Me.GridColumnTitle, "GridColumnTitle")
        Me.GridColumnTitle.ColumnEdit = Me.RepositoryItemMemoExEditTitle
        Me.GridColumnTitle.Name = "GridColumnTitle"
        '
        'RepositoryItemMemoExEditTitle
        '
        resources.ApplyResources(Me.RepositoryItemMemoExEditTitle, "RepositoryItemMemoExEditTitle")
        Me.RepositoryItemMemoExEditTitle.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemMemoExEditTitle.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemMemoExEditTitle.Name = "RepositoryItemMemoExEditTitle"
        Me.RepositoryItemMemoExEditTitle.ShowIcon = False
        '
        'GridColumnAcceptancePrompt
        '
        resources.ApplyResources(Me.GridColumnAcceptancePrompt, "GridColumnAcceptancePrompt")
        Me.GridColumnAcceptancePrompt.ColumnEdit = Me.RepositoryItemMemoExEditPrompt
        Me.GridColumnAcceptancePrompt.Name = "GridColumnAcceptancePrompt"
        '
        'RepositoryItemMemoExEditPrompt
        '
        resources.ApplyResources(Me.RepositoryItemMemoExEditPrompt, "RepositoryItemMemoExEditPrompt")
        Me.RepositoryItemMemoExEditPrompt.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemMemoExEditPrompt.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemMemoExEditPrompt.Name = "RepositoryItemMemoExEditPrompt"
        Me.RepositoryItemMemoExEditPrompt.ShowIcon = False
        '
        'GridColumnResponseType
        '
        resources.ApplyResources(Me.GridColumnResponseType, "GridColumnResponseType")
        Me.GridColumnResponseType.ColumnEdit = Me.RepositoryItemLookUpEditResponseTypes
        Me.GridColumnResponseType.Name = "GridColumnResponseType"
        '
        'RepositoryItemLookUpEditResponseTypes
        '
        resources.ApplyResources(Me.RepositoryItemLookUpEditResponseTypes, "RepositoryItemLookUpEditResponseTypes")
        Me.RepositoryItemLookUpEditResponseTypes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemLookUpEditResponseTypes.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEditResponseTypes.Name = "RepositoryItemLookUpEditResponseTypes"
        '
        'GridColumnSigned
        '
        resources.ApplyResources(Me.GridColumnSigned, "GridColumnSigned")
        Me.GridColumnSigned.DisplayFormat.FormatString = "g"
        Me.GridColumnSigned.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnSigned.Name = "GridColumnSigned"
        '
        'GridColumnModified
        '
        resources.ApplyResources(Me.GridColumnModified, "GridColumnModified")
        Me.GridColumnModified.DisplayFormat.FormatString = "g"
        Me.GridColumnModified.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnModified.Name = "GridColumnModified"
        '
        'GridColumnUser
        '
        resources.ApplyResources(Me.GridColumnUser, "GridColumnUser")
        Me.GridColumnUser.Name = "GridColumnUser"
        '
        'GridColumnContent
        '
        resources.ApplyResources(Me.GridColumnContent, "GridColumnContent")
        Me.GridColumnContent.ColumnEdit = Me.RepositoryItemMemoExEditContent
        Me.GridColumnContent.Name = "GridColumnContent"
        '
        'RepositoryItemMemoExEditContent
        '
        resources.ApplyResources(Me.RepositoryItemMemoExEditContent, "RepositoryItemMemoExEditContent")
        Me.RepositoryItemMemoExEditContent.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemMemoExEditContent.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemMemoExEditContent.Name = "RepositoryItemMemoExEditContent"
        Me.RepositoryItemMemoExEditContent.ShowIcon = False
        '
        'GridColumnActive
        '
        resources.ApplyResources(Me.GridColumnActive, "GridColumnActive")
        Me.GridColumnActive.ColumnEdit = Me.RepositoryItemCheckEditActive
        Me.GridColumnActive.Name = "GridColumnActive"
        '
        'RepositoryItemCheckEditActive
        '
        resources.ApplyResources(Me.RepositoryItemCheckEditActive, "RepositoryItemCheckEditActive")
        Me.RepositoryItemCheckEditActive.Name = "RepositoryItemCheckEditActive"
        '
        'GridColumnIsUsed
        '
        resources.ApplyResources(Me.GridColumnIsUsed, "GridColumnIsUsed")
        Me.GridColumnIsUsed.ColumnEdit = Me.RepositoryItemCheckEditIsUsed
        Me.GridColumnIsUsed.Name = "GridColumnIsUsed"
        '
        'RepositoryItemCheckEditIsUsed
        '
        resources.ApplyResources(Me.RepositoryItemCheckEditIsUsed, "RepositoryItemCheckEditIsUsed")
        Me.RepositoryItemCheckEditIsUsed.Name = "RepositoryItemCheckEditIsUsed"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemPrintConsents, Me.BarButtonItemClose, Me.BarButtonItemAdd, Me.BarButtonItemDelete})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 4
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemAdd), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemPrintConsents), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemClose)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawBorder = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonItemAdd
        '
        resources.ApplyResources(Me.BarButtonItemAdd, "BarButtonItemAdd")
        Me.BarButtonItemAdd.Id = 2
        Me.BarButtonItemAdd.Name = "BarButtonItemAdd"
        '
        'BarButtonItemDelete
        '
        resources.ApplyResources(Me.BarButtonItemDelete, "BarButtonItemDelete")
        Me.BarButtonItemDelete.Id = 3
        Me.BarButtonItemDelete.Name = "BarButtonItemDelete"
        '
        'BarButtonItemPrintConsents
        '
        resources.ApplyResources(Me.BarButtonItemPrintConsents, "BarButtonItemPrintConsents")
        Me.BarButtonItemPrintConsents.Id = 0
        Me.BarButtonItemPrintConsents.Name = "BarButtonItemPrintConsents"
        '
        'BarButtonItemClose
        '
        resources.ApplyResources(Me.BarButtonItemClose, "BarButtonItemClose")
        Me.BarButtonItemClose.Id = 1
        Me.BarButtonItemClose.Name = "BarButtonItemClose"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'RepositoryItemLookUpEditResponseSource
        '
        Me.RepositoryItemLookUpEditResponseSource.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemLookUpEditResponseSource.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemLookUpEditResponseSource.Name = "RepositoryItemLookUpEditResponseSource"
        resources.ApplyResources(Me.RepositoryItemLookUpEditResponseSource, "RepositoryItemLookUpEditResponseSource")
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1249, 587)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GridControlConsents
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1229, 567)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'ConsentDetailsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConsentDetailsForm"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridControlConsents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewConsents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEditTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEditPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditResponseTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEditContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditIsUsed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditResponseSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItemPrintConsents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridControlConsents As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewConsents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridColumnTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnAcceptancePrompt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnContent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnResponseType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnSigned As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnModified As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditResponseTypes As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumnUser As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditResponseSource As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumnActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditActive As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumnIsUsed As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditIsUsed As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemMemoExEditTitle As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents RepositoryItemMemoExEditPrompt As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents RepositoryItemMemoExEditContent As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents BarButtonItemAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDelete As DevExpress.XtraBars.BarButtonItem
End Class
