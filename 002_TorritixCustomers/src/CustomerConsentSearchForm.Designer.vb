<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerConsentSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerConsentSearchForm))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.DateEditDateFrom = New DevExpress.XtraEditors.DateEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemSearch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LookUpEditCustomer = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEditConsentType = New DevExpress.XtraEditors.LookUpEdit()
        Me.DateEditDateTo = New DevExpress.XtraEditors.DateEdit()
        Me.LookUpEditResponseType = New DevExpress.XtraEditors.LookUpEdit()
        Me.TextEditReportTitle = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemConsentType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemCustomer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemDateFrom = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemDateTo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemResponseType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemReportTitle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.GridControlConsents = New DevExpress.XtraGrid.GridControl()
        Me.SearchBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewConsents = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnCustomerID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCustomerName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCustomerEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnConsentID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnConsentTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnConsentResponse = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnResponseTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDateModified = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarButtonItemReset = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.DateEditDateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDateFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditCustomer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditConsentType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDateTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditResponseType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditReportTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemConsentType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemDateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemDateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemResponseType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlConsents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewConsents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.LayoutControl2)
        Me.LayoutControl1.Controls.Add(Me.GridControlConsents)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(3063, 204, 450, 400)
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.DateEditDateFrom)
        Me.LayoutControl2.Controls.Add(Me.LookUpEditCustomer)
        Me.LayoutControl2.Controls.Add(Me.LookUpEditConsentType)
        Me.LayoutControl2.Controls.Add(Me.DateEditDateTo)
        Me.LayoutControl2.Controls.Add(Me.LookUpEditResponseType)
        Me.LayoutControl2.Controls.Add(Me.TextEditReportTitle)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(3306, 272, 450, 400)
        Me.LayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl2.Root = Me.Root
        '
        'DateEditDateFrom
        '
        resources.ApplyResources(Me.DateEditDateFrom, "DateEditDateFrom")
        Me.DateEditDateFrom.MenuManager = Me.BarManager1
        Me.DateEditDateFrom.Name = "DateEditDateFrom"
        Me.DateEditDateFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditDateFrom.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditDateFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditDateFrom.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditDateFrom.StyleController = Me.LayoutControl2
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemSearch, Me.BarButtonItemPrint, Me.BarStaticItem1, Me.BarButtonItemReset})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 4
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemSearch), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemReset), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemPrint)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonItemSearch
        '
        resources.ApplyResources(Me.BarButtonItemSearch, "BarButtonItemSearch")
        Me.BarButtonItemSearch.Id = 0
        Me.BarButtonItemSearch.Name = "BarButtonItemSearch"
        '
        'BarButtonItemPrint
        '
        resources.ApplyResources(Me.BarButtonItemPrint, "BarButtonItemPrint")
        Me.BarButtonItemPrint.Id = 1
        Me.BarButtonItemPrint.Name = "BarButtonItemPrint"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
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
        'LookUpEditCustomer
        '
        resources.ApplyResources(Me.LookUpEditCustomer, "LookUpEditCustomer")
        Me.LookUpEditCustomer.MenuManager = Me.BarManager1
        Me.LookUpEditCustomer.Name = "LookUpEditCustomer"
        Me.LookUpEditCustomer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("LookUpEditCustomer.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.LookUpEditCustomer.StyleController = Me.LayoutControl2
        '
        'LookUpEditConsentType
        '
        resources.ApplyResources(Me.LookUpEditConsentType, "LookUpEditConsentType")
        Me.LookUpEditConsentType.Name = "LookUpEditConsentType"
        Me.LookUpEditConsentType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("LookUpEditConsentType.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.LookUpEditConsentType.Properties.NullText = resources.GetString("LookUpEditConsentType.Properties.NullText")
        Me.LookUpEditConsentType.StyleController = Me.LayoutControl2
        '
        'DateEditDateTo
        '
        resources.ApplyResources(Me.DateEditDateTo, "DateEditDateTo")
        Me.DateEditDateTo.Name = "DateEditDateTo"
        Me.DateEditDateTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditDateTo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditDateTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("DateEditDateTo.Properties.CalendarTimeProperties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.DateEditDateTo.StyleController = Me.LayoutControl2
        '
        'LookUpEditResponseType
        '
        resources.ApplyResources(Me.LookUpEditResponseType, "LookUpEditResponseType")
        Me.LookUpEditResponseType.Name = "LookUpEditResponseType"
        Me.LookUpEditResponseType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("LookUpEditResponseType.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.LookUpEditResponseType.Properties.NullText = resources.GetString("LookUpEditResponseType.Properties.NullText")
        Me.LookUpEditResponseType.StyleController = Me.LayoutControl2
        '
        'TextEditReportTitle
        '
        resources.ApplyResources(Me.TextEditReportTitle, "TextEditReportTitle")
        Me.TextEditReportTitle.MenuManager = Me.BarManager1
        Me.TextEditReportTitle.Name = "TextEditReportTitle"
        Me.TextEditReportTitle.StyleController = Me.LayoutControl2
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemConsentType, Me.LayoutControlItemCustomer, Me.EmptySpaceItem2, Me.EmptySpaceItem5, Me.LayoutControlItemDateFrom, Me.LayoutControlItemDateTo, Me.EmptySpaceItem6, Me.LayoutControlItemResponseType, Me.LayoutControlItemReportTitle, Me.EmptySpaceItem1, Me.EmptySpaceItem3})
        Me.Root.Location = New System.Drawing.Point(0, 0)
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(1104, 163)
        Me.Root.TextVisible = False
        '
        'LayoutControlItemConsentType
        '
        Me.LayoutControlItemConsentType.Control = Me.LookUpEditConsentType
        resources.ApplyResources(Me.LayoutControlItemConsentType, "LayoutControlItemConsentType")
        Me.LayoutControlItemConsentType.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItemConsentType.Name = "LayoutControlItemConsentType"
        Me.LayoutControlItemConsentType.Size = New System.Drawing.Size(541, 24)
        Me.LayoutControlItemConsentType.TextSize = New System.Drawing.Size(72, 13)
        '
        'LayoutControlItemCustomer
        '
        Me.LayoutControlItemCustomer.Control = Me.LookUpEditCustomer
        resources.ApplyResources(Me.LayoutControlItemCustomer, "LayoutControlItemCustomer")
        Me.LayoutControlItemCustomer.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItemCustomer.Name = "LayoutControlItemCustomer"
        Me.LayoutControlItemCustomer.Size = New System.Drawing.Size(541, 24)
        Me.LayoutControlItemCustomer.TextSize = New System.Drawing.Size(72, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(1084, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 58)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(1084, 10)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemDateFrom
        '
        Me.LayoutControlItemDateFrom.Control = Me.DateEditDateFrom
        resources.ApplyResources(Me.LayoutControlItemDateFrom, "LayoutControlItemDateFrom")
        Me.LayoutControlItemDateFrom.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlItemDateFrom.Name = "LayoutControlItemDateFrom"
        Me.LayoutControlItemDateFrom.Size = New System.Drawing.Size(541, 24)
        Me.LayoutControlItemDateFrom.TextSize = New System.Drawing.Size(72, 13)
        '
        'LayoutControlItemDateTo
        '
        Me.LayoutControlItemDateTo.Control = Me.DateEditDateTo
        resources.ApplyResources(Me.LayoutControlItemDateTo, "LayoutControlItemDateTo")
        Me.LayoutControlItemDateTo.Location = New System.Drawing.Point(541, 68)
        Me.LayoutControlItemDateTo.Name = "LayoutControlItemDateTo"
        Me.LayoutControlItemDateTo.Size = New System.Drawing.Size(543, 24)
        Me.LayoutControlItemDateTo.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 0)
        Me.LayoutControlItemDateTo.TextSize = New System.Drawing.Size(72, 13)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(541, 0)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(543, 24)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemResponseType
        '
        Me.LayoutControlItemResponseType.Control = Me.LookUpEditResponseType
        resources.ApplyResources(Me.LayoutControlItemResponseType, "LayoutControlItemResponseType")
        Me.LayoutControlItemResponseType.Location = New System.Drawing.Point(541, 34)
        Me.LayoutControlItemResponseType.Name = "LayoutControlItemResponseType"
        Me.LayoutControlItemResponseType.Size = New System.Drawing.Size(543, 24)
        Me.LayoutControlItemResponseType.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 0, 0, 0)
        Me.LayoutControlItemResponseType.TextSize = New System.Drawing.Size(72, 13)
        '
        'LayoutControlItemReportTitle
        '
        Me.LayoutControlItemReportTitle.Control = Me.TextEditReportTitle
        Me.LayoutControlItemReportTitle.Location = New System.Drawing.Point(0, 102)
        Me.LayoutControlItemReportTitle.Name = "LayoutControlItemReportTitle"
        Me.LayoutControlItemReportTitle.Size = New System.Drawing.Size(1084, 24)
        resources.ApplyResources(Me.LayoutControlItemReportTitle, "LayoutControlItemReportTitle")
        Me.LayoutControlItemReportTitle.TextSize = New System.Drawing.Size(72, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 92)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(1084, 10)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 126)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(1084, 17)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'GridControlConsents
        '
        Me.GridControlConsents.DataSource = Me.SearchBindingSource
        resources.ApplyResources(Me.GridControlConsents, "GridControlConsents")
        Me.GridControlConsents.MainView = Me.GridViewConsents
        Me.GridControlConsents.MenuManager = Me.BarManager1
        Me.GridControlConsents.Name = "GridControlConsents"
        Me.GridControlConsents.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewConsents})
        '
        'SearchBindingSource
        '
        Me.SearchBindingSource.AllowNew = False
        '
        'GridViewConsents
        '
        Me.GridViewConsents.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnCustomerID, Me.GridColumnCustomerName, Me.GridColumnCustomerEmail, Me.GridColumnConsentID, Me.GridColumnConsentTitle, Me.GridColumnConsentResponse, Me.GridColumnResponseTitle, Me.GridColumnDateModified})
        Me.GridViewConsents.GridControl = Me.GridControlConsents
        Me.GridViewConsents.Name = "GridViewConsents"
        Me.GridViewConsents.OptionsBehavior.Editable = False
        Me.GridViewConsents.OptionsBehavior.ReadOnly = True
        Me.GridViewConsents.OptionsView.ShowGroupPanel = False
        '
        'GridColumnCustomerID
        '
        resources.ApplyResources(Me.GridColumnCustomerID, "GridColumnCustomerID")
        Me.GridColumnCustomerID.FieldName = "CustomerId"
        Me.GridColumnCustomerID.Name = "GridColumnCustomerID"
        '
        'GridColumnCustomerName
        '
        resources.ApplyResources(Me.GridColumnCustomerName, "GridColumnCustomerName")
        Me.GridColumnCustomerName.FieldName = "CustomerName"
        Me.GridColumnCustomerName.Name = "GridColumnCustomerName"
        '
        'GridColumnCustomerEmail
        '
        resources.ApplyResources(Me.GridColumnCustomerEmail, "GridColumnCustomerEmail")
        Me.GridColumnCustomerEmail.FieldName = "CustomerEmail"
        Me.GridColumnCustomerEmail.Name = "GridColumnCustomerEmail"
        '
        'GridColumnConsentID
        '
        resources.ApplyResources(Me.GridColumnConsentID, "GridColumnConsentID")
        Me.GridColumnConsentID.FieldName = "ConsentId"
        Me.GridColumnConsentID.Name = "GridColumnConsentID"
        '
        'GridColumnConsentTitle
        '
        resources.ApplyResources(Me.GridColumnConsentTitle, "GridColumnConsentTitle")
        Me.GridColumnConsentTitle.FieldName = "ConsentTitle"
        Me.GridColumnConsentTitle.Name = "GridColumnConsentTitle"
        '
        'GridColumnConsentResponse
        '
        resources.ApplyResources(Me.GridColumnConsentResponse, "GridColumnConsentResponse")
        Me.GridColumnConsentResponse.FieldName = "Response"
        Me.GridColumnConsentResponse.Name = "GridColumnConsentResponse"
        '
        'GridColumnResponseTitle
        '
        resources.ApplyResources(Me.GridColumnResponseTitle, "GridColumnResponseTitle")
        Me.GridColumnResponseTitle.FieldName = "ResponseTitle"
        Me.GridColumnResponseTitle.Name = "GridColumnResponseTitle"
        '
        'GridColumnDateModified
        '
        resources.ApplyResources(Me.GridColumnDateModified, "GridColumnDateModified")
        Me.GridColumnDateModified.FieldName = "DateModified"
        Me.GridColumnDateModified.Name = "GridColumnDateModified"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1128, 492)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GridControlConsents
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 167)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1108, 305)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LayoutControl2
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1108, 167)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'BarButtonItemReset
        '
        resources.ApplyResources(Me.BarButtonItemReset, "BarButtonItemReset")
        Me.BarButtonItemReset.Id = 3
        Me.BarButtonItemReset.Name = "BarButtonItemReset"
        '
        'CustomerConsentSearchForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CustomerConsentSearchForm"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.DateEditDateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDateFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditCustomer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditConsentType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDateTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditResponseType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditReportTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemConsentType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemDateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemDateTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemResponseType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlConsents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewConsents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItemSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridControlConsents As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewConsents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents DateEditDateFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LookUpEditCustomer As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemCustomer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemDateFrom As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LookUpEditConsentType As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlItemConsentType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents LookUpEditResponseType As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlItemResponseType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DateEditDateTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItemDateTo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SearchBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridColumnCustomerID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCustomerName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCustomerEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnConsentID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnConsentTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnConsentResponse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnResponseTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnDateModified As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TextEditReportTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItemReportTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BarButtonItemReset As DevExpress.XtraBars.BarButtonItem

End Class
