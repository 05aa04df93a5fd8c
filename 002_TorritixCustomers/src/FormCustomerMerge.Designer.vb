<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCustomerMerge
    Inherits Torritix.Journal.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCustomerMerge))
        Me.WizardControlMerge = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControlForm = New DevExpress.XtraLayout.LayoutControl()
        Me.SearchableGridLookUpEditCustomer1 = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridViewCustomers = New Torritix.Controls.SearchableGridView()
        Me.SearchableGridLookUpEditCustomer2 = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridView1 = New Torritix.Controls.SearchableGridView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemCustomer1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemCustomer2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.WizardPageSelectNewCustomer = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ProgressBarControlMerge = New DevExpress.XtraEditors.ProgressBarControl()
        Me.RadioGroupCombineTo = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemProgressBar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CompletionWizardPage = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.DxErrorProviderMain = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.WizardControlMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControlMerge.SuspendLayout()
        Me.WelcomeWizardPage.SuspendLayout()
        CType(Me.LayoutControlForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlForm.SuspendLayout()
        CType(Me.SearchableGridLookUpEditCustomer1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditCustomer2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCustomer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCustomer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageSelectNewCustomer.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.ProgressBarControlMerge.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupCombineTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProviderMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControlMerge
        '
        Me.WizardControlMerge.Controls.Add(Me.WelcomeWizardPage)
        Me.WizardControlMerge.Controls.Add(Me.WizardPageSelectNewCustomer)
        Me.WizardControlMerge.Controls.Add(Me.CompletionWizardPage)
        resources.ApplyResources(Me.WizardControlMerge, "WizardControlMerge")
        Me.WizardControlMerge.Name = "WizardControlMerge"
        Me.WizardControlMerge.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage, Me.WizardPageSelectNewCustomer, Me.CompletionWizardPage})
        Me.WizardControlMerge.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'WelcomeWizardPage
        '
        Me.WelcomeWizardPage.Controls.Add(Me.LayoutControlForm)
        Me.WelcomeWizardPage.Name = "WelcomeWizardPage"
        resources.ApplyResources(Me.WelcomeWizardPage, "WelcomeWizardPage")
        '
        'LayoutControlForm
        '
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditCustomer1)
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditCustomer2)
        resources.ApplyResources(Me.LayoutControlForm, "LayoutControlForm")
        Me.LayoutControlForm.Name = "LayoutControlForm"
        Me.LayoutControlForm.Root = Me.LayoutControlGroup1
        '
        'SearchableGridLookUpEditCustomer1
        '
        Me.SearchableGridLookUpEditCustomer1.EnterMoveNextControl = True
        resources.ApplyResources(Me.SearchableGridLookUpEditCustomer1, "SearchableGridLookUpEditCustomer1")
        Me.SearchableGridLookUpEditCustomer1.Name = "SearchableGridLookUpEditCustomer1"
        Me.SearchableGridLookUpEditCustomer1.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditCustomer1.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditCustomer1.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditCustomer1.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditCustomer1.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditCustomer1.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditCustomer1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditCustomer1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditCustomer1.Properties.ImmediatePopup = True
        Me.SearchableGridLookUpEditCustomer1.Properties.NullText = resources.GetString("SearchableGridLookUpEditCustomer1.Properties.NullText")
        Me.SearchableGridLookUpEditCustomer1.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
        Me.SearchableGridLookUpEditCustomer1.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditCustomer1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditCustomer1.Properties.View = Me.SearchableGridViewCustomers
        Me.SearchableGridLookUpEditCustomer1.StyleController = Me.LayoutControlForm
        '
        'SearchableGridViewCustomers
        '
        Me.SearchableGridViewCustomers.DataSourceRowHandle = 0
        Me.SearchableGridViewCustomers.FilteredRowsCount = 0
        Me.SearchableGridViewCustomers.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridViewCustomers.Name = "SearchableGridViewCustomers"
        Me.SearchableGridViewCustomers.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridViewCustomers.OptionsView.ShowGroupPanel = False
        '
        'SearchableGridLookUpEditCustomer2
        '
        Me.SearchableGridLookUpEditCustomer2.EnterMoveNextControl = True
        resources.ApplyResources(Me.SearchableGridLookUpEditCustomer2, "SearchableGridLookUpEditCustomer2")
        Me.SearchableGridLookUpEditCustomer2.Name = "SearchableGridLookUpEditCustomer2"
        Me.SearchableGridLookUpEditCustomer2.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditCustomer2.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditCustomer2.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditCustomer2.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditCustomer2.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditCustomer2.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditCustomer2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditCustomer2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditCustomer2.Properties.ImmediatePopup = True
        Me.SearchableGridLookUpEditCustomer2.Properties.NullText = resources.GetString("SearchableGridLookUpEditCustomer2.Properties.NullText")
        Me.SearchableGridLookUpEditCustomer2.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
        Me.SearchableGridLookUpEditCustomer2.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditCustomer2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditCustomer2.Properties.View = Me.SearchableGridView1
        Me.SearchableGridLookUpEditCustomer2.StyleController = Me.LayoutControlForm
        '
        'SearchableGridView1
        '
        Me.SearchableGridView1.DataSourceRowHandle = 0
        Me.SearchableGridView1.FilteredRowsCount = 0
        Me.SearchableGridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridView1.Name = "SearchableGridView1"
        Me.SearchableGridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridView1.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemCustomer1, Me.LayoutControlItemCustomer2, Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(474, 118)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemCustomer1
        '
        Me.LayoutControlItemCustomer1.Control = Me.SearchableGridLookUpEditCustomer1
        resources.ApplyResources(Me.LayoutControlItemCustomer1, "LayoutControlItemCustomer1")
        Me.LayoutControlItemCustomer1.Location = New System.Drawing.Point(0, 29)
        Me.LayoutControlItemCustomer1.MinSize = New System.Drawing.Size(200, 24)
        Me.LayoutControlItemCustomer1.Name = "LayoutControlItemCustomer1"
        Me.LayoutControlItemCustomer1.Size = New System.Drawing.Size(474, 26)
        Me.LayoutControlItemCustomer1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemCustomer1.TextSize = New System.Drawing.Size(55, 13)
        '
        'LayoutControlItemCustomer2
        '
        Me.LayoutControlItemCustomer2.Control = Me.SearchableGridLookUpEditCustomer2
        resources.ApplyResources(Me.LayoutControlItemCustomer2, "LayoutControlItemCustomer2")
        Me.LayoutControlItemCustomer2.Location = New System.Drawing.Point(0, 65)
        Me.LayoutControlItemCustomer2.Name = "LayoutControlItemCustomer2"
        Me.LayoutControlItemCustomer2.Size = New System.Drawing.Size(474, 26)
        Me.LayoutControlItemCustomer2.TextSize = New System.Drawing.Size(55, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(474, 29)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 91)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(474, 27)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 55)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(474, 10)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'WizardPageSelectNewCustomer
        '
        Me.WizardPageSelectNewCustomer.Controls.Add(Me.LayoutControl1)
        Me.WizardPageSelectNewCustomer.Name = "WizardPageSelectNewCustomer"
        resources.ApplyResources(Me.WizardPageSelectNewCustomer, "WizardPageSelectNewCustomer")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.ProgressBarControlMerge)
        Me.LayoutControl1.Controls.Add(Me.RadioGroupCombineTo)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup2
        '
        'ProgressBarControlMerge
        '
        resources.ApplyResources(Me.ProgressBarControlMerge, "ProgressBarControlMerge")
        Me.ProgressBarControlMerge.Name = "ProgressBarControlMerge"
        Me.ProgressBarControlMerge.StyleController = Me.LayoutControl1
        '
        'RadioGroupCombineTo
        '
        resources.ApplyResources(Me.RadioGroupCombineTo, "RadioGroupCombineTo")
        Me.RadioGroupCombineTo.Name = "RadioGroupCombineTo"
        Me.RadioGroupCombineTo.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem6, Me.EmptySpaceItem5, Me.LayoutControlItemProgressBar})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(474, 118)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RadioGroupCombineTo
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 20)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(474, 69)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 89)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(474, 13)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(474, 20)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemProgressBar
        '
        Me.LayoutControlItemProgressBar.Control = Me.ProgressBarControlMerge
        resources.ApplyResources(Me.LayoutControlItemProgressBar, "LayoutControlItemProgressBar")
        Me.LayoutControlItemProgressBar.Location = New System.Drawing.Point(0, 102)
        Me.LayoutControlItemProgressBar.Name = "LayoutControlItemProgressBar"
        Me.LayoutControlItemProgressBar.Size = New System.Drawing.Size(474, 16)
        Me.LayoutControlItemProgressBar.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemProgressBar.TextToControlDistance = 0
        Me.LayoutControlItemProgressBar.TextVisible = False
        Me.LayoutControlItemProgressBar.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'CompletionWizardPage
        '
        Me.CompletionWizardPage.Name = "CompletionWizardPage"
        resources.ApplyResources(Me.CompletionWizardPage, "CompletionWizardPage")
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 81)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(454, 17)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'DxErrorProviderMain
        '
        Me.DxErrorProviderMain.ContainerControl = Me
        '
        'FormCustomerMerge
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardControlMerge)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCustomerMerge"
        Me.ShowIcon = False
        CType(Me.WizardControlMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControlMerge.ResumeLayout(False)
        Me.WelcomeWizardPage.ResumeLayout(False)
        CType(Me.LayoutControlForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlForm.ResumeLayout(False)
        CType(Me.SearchableGridLookUpEditCustomer1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditCustomer2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCustomer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCustomer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageSelectNewCustomer.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.ProgressBarControlMerge.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupCombineTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProviderMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControlMerge As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents WizardPageSelectNewCustomer As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents SearchableGridLookUpEditCustomer1 As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridViewCustomers As Torritix.Controls.SearchableGridView
    Friend WithEvents SearchableGridLookUpEditCustomer2 As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridView1 As Torritix.Controls.SearchableGridView
    Friend WithEvents LayoutControlForm As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItemCustomer1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemCustomer2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents DxErrorProviderMain As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents RadioGroupCombineTo As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ProgressBarControlMerge As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LayoutControlItemProgressBar As DevExpress.XtraLayout.LayoutControlItem

End Class
