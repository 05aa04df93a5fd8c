<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAnimalChangeOwner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnimalChangeOwner))
        Me.WizardControlMerge = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControlForm = New DevExpress.XtraLayout.LayoutControl()
        Me.SearchableGridLookUpEditNewOwner = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridViewCustomers = New Torritix.Controls.SearchableGridView()
        Me.SearchableGridLookUpEditCurrentOwner = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridLookUpEditViewAnimal1 = New Torritix.Controls.SearchableGridView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemAnimal1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.WizardPageSelectNewAnimal = New DevExpress.XtraWizard.WizardPage()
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
        CType(Me.SearchableGridLookUpEditNewOwner.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditCurrentOwner.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditViewAnimal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAnimal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageSelectNewAnimal.SuspendLayout()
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
        Me.WizardControlMerge.Controls.Add(Me.WizardPageSelectNewAnimal)
        Me.WizardControlMerge.Controls.Add(Me.CompletionWizardPage)
        resources.ApplyResources(Me.WizardControlMerge, "WizardControlMerge")
        Me.WizardControlMerge.Name = "WizardControlMerge"
        Me.WizardControlMerge.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage, Me.WizardPageSelectNewAnimal, Me.CompletionWizardPage})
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
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditNewOwner)
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditCurrentOwner)
        resources.ApplyResources(Me.LayoutControlForm, "LayoutControlForm")
        Me.LayoutControlForm.Name = "LayoutControlForm"
        Me.LayoutControlForm.Root = Me.LayoutControlGroup1
        '
        'SearchableGridLookUpEditNewOwner
        '
        Me.SearchableGridLookUpEditNewOwner.EnterMoveNextControl = True
        resources.ApplyResources(Me.SearchableGridLookUpEditNewOwner, "SearchableGridLookUpEditNewOwner")
        Me.SearchableGridLookUpEditNewOwner.Name = "SearchableGridLookUpEditNewOwner"
        Me.SearchableGridLookUpEditNewOwner.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditNewOwner.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditNewOwner.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditNewOwner.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditNewOwner.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditNewOwner.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditNewOwner.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditNewOwner.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditNewOwner.Properties.ImmediatePopup = True
        Me.SearchableGridLookUpEditNewOwner.Properties.NullText = resources.GetString("SearchableGridLookUpEditNewOwner.Properties.NullText")
        Me.SearchableGridLookUpEditNewOwner.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditNewOwner.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditNewOwner.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditNewOwner.Properties.View = Me.SearchableGridViewCustomers
        Me.SearchableGridLookUpEditNewOwner.StyleController = Me.LayoutControlForm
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
        'SearchableGridLookUpEditCurrentOwner
        '
        resources.ApplyResources(Me.SearchableGridLookUpEditCurrentOwner, "SearchableGridLookUpEditCurrentOwner")
        Me.SearchableGridLookUpEditCurrentOwner.Name = "SearchableGridLookUpEditCurrentOwner"
        Me.SearchableGridLookUpEditCurrentOwner.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditCurrentOwner.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditCurrentOwner.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditCurrentOwner.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditCurrentOwner.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditCurrentOwner.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditCurrentOwner.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditCurrentOwner.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditCurrentOwner.Properties.NullText = resources.GetString("SearchableGridLookUpEditCurrentOwner.Properties.NullText")
        Me.SearchableGridLookUpEditCurrentOwner.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditCurrentOwner.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditCurrentOwner.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditCurrentOwner.Properties.View = Me.SearchableGridLookUpEditViewAnimal1
        Me.SearchableGridLookUpEditCurrentOwner.StyleController = Me.LayoutControlForm
        '
        'SearchableGridLookUpEditViewAnimal1
        '
        Me.SearchableGridLookUpEditViewAnimal1.DataSourceRowHandle = 0
        Me.SearchableGridLookUpEditViewAnimal1.FilteredRowsCount = 0
        Me.SearchableGridLookUpEditViewAnimal1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridLookUpEditViewAnimal1.Name = "SearchableGridLookUpEditViewAnimal1"
        Me.SearchableGridLookUpEditViewAnimal1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridLookUpEditViewAnimal1.OptionsView.ShowGroupPanel = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.EmptySpaceItem1, Me.LayoutControlItemAnimal1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(474, 112)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(474, 28)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 87)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(474, 25)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 53)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(474, 10)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemAnimal1
        '
        Me.LayoutControlItemAnimal1.Control = Me.SearchableGridLookUpEditCurrentOwner
        resources.ApplyResources(Me.LayoutControlItemAnimal1, "LayoutControlItemAnimal1")
        Me.LayoutControlItemAnimal1.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItemAnimal1.MinSize = New System.Drawing.Size(153, 24)
        Me.LayoutControlItemAnimal1.Name = "LayoutControlItemAnimal1"
        Me.LayoutControlItemAnimal1.Size = New System.Drawing.Size(474, 25)
        Me.LayoutControlItemAnimal1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemAnimal1.TextSize = New System.Drawing.Size(127, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SearchableGridLookUpEditNewOwner
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 63)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(474, 24)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(127, 13)
        '
        'WizardPageSelectNewAnimal
        '
        Me.WizardPageSelectNewAnimal.Controls.Add(Me.LayoutControl1)
        Me.WizardPageSelectNewAnimal.Name = "WizardPageSelectNewAnimal"
        resources.ApplyResources(Me.WizardPageSelectNewAnimal, "WizardPageSelectNewAnimal")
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
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(474, 112)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.RadioGroupCombineTo
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 19)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(474, 65)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 84)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(474, 10)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(474, 19)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemProgressBar
        '
        Me.LayoutControlItemProgressBar.Control = Me.ProgressBarControlMerge
        resources.ApplyResources(Me.LayoutControlItemProgressBar, "LayoutControlItemProgressBar")
        Me.LayoutControlItemProgressBar.Location = New System.Drawing.Point(0, 94)
        Me.LayoutControlItemProgressBar.Name = "LayoutControlItemProgressBar"
        Me.LayoutControlItemProgressBar.Size = New System.Drawing.Size(474, 18)
        Me.LayoutControlItemProgressBar.TextSize = New System.Drawing.Size(0, 0)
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
        'FormAnimalChangeOwner
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardControlMerge)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAnimalChangeOwner"
        Me.ShowIcon = False
        CType(Me.WizardControlMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControlMerge.ResumeLayout(False)
        Me.WelcomeWizardPage.ResumeLayout(False)
        CType(Me.LayoutControlForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlForm.ResumeLayout(False)
        CType(Me.SearchableGridLookUpEditNewOwner.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridViewCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditCurrentOwner.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditViewAnimal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAnimal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageSelectNewAnimal.ResumeLayout(False)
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
    Friend WithEvents WizardPageSelectNewAnimal As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents LayoutControlForm As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RadioGroupCombineTo As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ProgressBarControlMerge As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LayoutControlItemProgressBar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SearchableGridLookUpEditCurrentOwner As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridLookUpEditViewAnimal1 As Torritix.Controls.SearchableGridView
    Friend WithEvents LayoutControlItemAnimal1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DxErrorProviderMain As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents SearchableGridLookUpEditNewOwner As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridViewCustomers As Torritix.Controls.SearchableGridView
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem

End Class
