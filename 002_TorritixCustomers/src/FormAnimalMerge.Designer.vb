<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAnimalMerge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnimalMerge))
        Me.WizardControlMerge = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControlForm = New DevExpress.XtraLayout.LayoutControl()
        Me.SearchableGridLookUpEditAnimal2 = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridLookUpEditViewAnimal2 = New Torritix.Controls.SearchableGridView()
        Me.SearchableGridLookUpEditAnimal1 = New Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit()
        Me.SearchableGridLookUpEditViewAnimal1 = New Torritix.Controls.SearchableGridView()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemAnimal1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemAnimal2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.WizardPageSelectNewAnimal = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ProgressBarControlMerge = New DevExpress.XtraEditors.ProgressBarControl()
        Me.RadioGroupCombineTo = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemProgressBar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CompletionWizardPage = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.DxErrorProviderMain = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider()
        CType(Me.WizardControlMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControlMerge.SuspendLayout()
        Me.WelcomeWizardPage.SuspendLayout()
        CType(Me.LayoutControlForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlForm.SuspendLayout()
        CType(Me.SearchableGridLookUpEditAnimal2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditViewAnimal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditAnimal1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchableGridLookUpEditViewAnimal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAnimal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAnimal2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageSelectNewAnimal.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.ProgressBarControlMerge.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupCombineTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditAnimal2)
        Me.LayoutControlForm.Controls.Add(Me.SearchableGridLookUpEditAnimal1)
        resources.ApplyResources(Me.LayoutControlForm, "LayoutControlForm")
        Me.LayoutControlForm.Name = "LayoutControlForm"
        Me.LayoutControlForm.Root = Me.LayoutControlGroup1
        '
        'SearchableGridLookUpEditAnimal2
        '
        resources.ApplyResources(Me.SearchableGridLookUpEditAnimal2, "SearchableGridLookUpEditAnimal2")
        Me.SearchableGridLookUpEditAnimal2.Name = "SearchableGridLookUpEditAnimal2"
        Me.SearchableGridLookUpEditAnimal2.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditAnimal2.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditAnimal2.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditAnimal2.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditAnimal2.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditAnimal2.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditAnimal2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditAnimal2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditAnimal2.Properties.NullText = resources.GetString("SearchableGridLookUpEditAnimal2.Properties.NullText")
        Me.SearchableGridLookUpEditAnimal2.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditAnimal2.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditAnimal2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditAnimal2.Properties.View = Me.SearchableGridLookUpEditViewAnimal2
        Me.SearchableGridLookUpEditAnimal2.StyleController = Me.LayoutControlForm
        '
        'SearchableGridLookUpEditViewAnimal2
        '
        Me.SearchableGridLookUpEditViewAnimal2.DataSourceRowHandle = 0
        Me.SearchableGridLookUpEditViewAnimal2.FilteredRowsCount = 0
        Me.SearchableGridLookUpEditViewAnimal2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchableGridLookUpEditViewAnimal2.Name = "SearchableGridLookUpEditViewAnimal2"
        Me.SearchableGridLookUpEditViewAnimal2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchableGridLookUpEditViewAnimal2.OptionsView.ShowGroupPanel = False
        '
        'SearchableGridLookUpEditAnimal1
        '
        resources.ApplyResources(Me.SearchableGridLookUpEditAnimal1, "SearchableGridLookUpEditAnimal1")
        Me.SearchableGridLookUpEditAnimal1.Name = "SearchableGridLookUpEditAnimal1"
        Me.SearchableGridLookUpEditAnimal1.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("SearchableGridLookUpEditAnimal1.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.SearchableGridLookUpEditAnimal1.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.SearchableGridLookUpEditAnimal1.Properties.AutoComplete = False
        Me.SearchableGridLookUpEditAnimal1.Properties.AutoHeight = CType(resources.GetObject("SearchableGridLookUpEditAnimal1.Properties.AutoHeight"), Boolean)
        Me.SearchableGridLookUpEditAnimal1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("SearchableGridLookUpEditAnimal1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.SearchableGridLookUpEditAnimal1.Properties.NullText = resources.GetString("SearchableGridLookUpEditAnimal1.Properties.NullText")
        Me.SearchableGridLookUpEditAnimal1.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.SearchableGridLookUpEditAnimal1.Properties.ShowFooter = False
        Me.SearchableGridLookUpEditAnimal1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SearchableGridLookUpEditAnimal1.Properties.View = Me.SearchableGridLookUpEditViewAnimal1
        Me.SearchableGridLookUpEditAnimal1.StyleController = Me.LayoutControlForm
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
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.EmptySpaceItem1, Me.LayoutControlItemAnimal1, Me.LayoutControlItemAnimal2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(474, 118)
        Me.LayoutControlGroup1.TextVisible = False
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
        'LayoutControlItemAnimal1
        '
        Me.LayoutControlItemAnimal1.Control = Me.SearchableGridLookUpEditAnimal1
        resources.ApplyResources(Me.LayoutControlItemAnimal1, "LayoutControlItemAnimal1")
        Me.LayoutControlItemAnimal1.Location = New System.Drawing.Point(0, 29)
        Me.LayoutControlItemAnimal1.MinSize = New System.Drawing.Size(153, 24)
        Me.LayoutControlItemAnimal1.Name = "LayoutControlItemAnimal1"
        Me.LayoutControlItemAnimal1.Size = New System.Drawing.Size(474, 26)
        Me.LayoutControlItemAnimal1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemAnimal1.TextSize = New System.Drawing.Size(40, 13)
        '
        'LayoutControlItemAnimal2
        '
        Me.LayoutControlItemAnimal2.Control = Me.SearchableGridLookUpEditAnimal2
        resources.ApplyResources(Me.LayoutControlItemAnimal2, "LayoutControlItemAnimal2")
        Me.LayoutControlItemAnimal2.Location = New System.Drawing.Point(0, 65)
        Me.LayoutControlItemAnimal2.MinSize = New System.Drawing.Size(97, 24)
        Me.LayoutControlItemAnimal2.Name = "LayoutControlItemAnimal2"
        Me.LayoutControlItemAnimal2.Size = New System.Drawing.Size(474, 26)
        Me.LayoutControlItemAnimal2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemAnimal2.TextSize = New System.Drawing.Size(40, 13)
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
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem5, Me.LayoutControlItemProgressBar})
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
        Me.LayoutControlItem1.Size = New System.Drawing.Size(474, 76)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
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
        Me.LayoutControlItemProgressBar.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItemProgressBar.Name = "LayoutControlItemProgressBar"
        Me.LayoutControlItemProgressBar.Size = New System.Drawing.Size(474, 22)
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
        'FormAnimalMerge
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardControlMerge)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAnimalMerge"
        Me.NormalBounds = New System.Drawing.Rectangle(15, 15, 305, 298)
        Me.NormalSize = New System.Drawing.Size(305, 298)
        Me.ShowIcon = False
        CType(Me.WizardControlMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControlMerge.ResumeLayout(False)
        Me.WelcomeWizardPage.ResumeLayout(False)
        CType(Me.LayoutControlForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlForm.ResumeLayout(False)
        CType(Me.SearchableGridLookUpEditAnimal2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditViewAnimal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditAnimal1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchableGridLookUpEditViewAnimal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAnimal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAnimal2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageSelectNewAnimal.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.ProgressBarControlMerge.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupCombineTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ProgressBarControlMerge As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents LayoutControlItemProgressBar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SearchableGridLookUpEditAnimal1 As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridLookUpEditViewAnimal1 As Torritix.Controls.SearchableGridView
    Friend WithEvents LayoutControlItemAnimal1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SearchableGridLookUpEditAnimal2 As Torritix.Controls.MultiColumnGridLookupEditBase.SearchableGridLookUpEdit
    Friend WithEvents SearchableGridLookUpEditViewAnimal2 As Torritix.Controls.SearchableGridView
    Friend WithEvents LayoutControlItemAnimal2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DxErrorProviderMain As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
End Class
