<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorReporting
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorReporting))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.MemoEditWhatJustHappened = New DevExpress.XtraEditors.MemoEdit()
        Me.CheckEditShowMoreLess = New DevExpress.XtraEditors.CheckEdit()
        Me.SimpleButtonOk = New DevExpress.XtraEditors.SimpleButton()
        Me.MemoEditErrorDetails = New DevExpress.XtraEditors.MemoEdit()
        Me.MemoEditErrorExplained = New DevExpress.XtraEditors.MemoEdit()
        Me.CheckEditSendReport = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemExplain = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItemImage = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemCheckEdit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemErrorDetails = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemWhatHappened = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.MemoEditWhatJustHappened.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditShowMoreLess.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditErrorDetails.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditErrorExplained.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditSendReport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemExplain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemErrorDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemWhatHappened, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.MemoEditWhatJustHappened)
        Me.LayoutControl1.Controls.Add(Me.CheckEditShowMoreLess)
        Me.LayoutControl1.Controls.Add(Me.SimpleButtonOk)
        Me.LayoutControl1.Controls.Add(Me.MemoEditErrorDetails)
        Me.LayoutControl1.Controls.Add(Me.MemoEditErrorExplained)
        Me.LayoutControl1.Controls.Add(Me.CheckEditSendReport)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(714, 20, 250, 350)
        Me.LayoutControl1.OptionsFocus.EnableAutoTabOrder = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'MemoEditWhatJustHappened
        '
        resources.ApplyResources(Me.MemoEditWhatJustHappened, "MemoEditWhatJustHappened")
        Me.MemoEditWhatJustHappened.Name = "MemoEditWhatJustHappened"
        Me.MemoEditWhatJustHappened.Properties.NullValuePrompt = resources.GetString("MemoEditWhatJustHappened.Properties.NullValuePrompt")
        Me.MemoEditWhatJustHappened.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("MemoEditWhatJustHappened.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        Me.MemoEditWhatJustHappened.StyleController = Me.LayoutControl1
        '
        'CheckEditShowMoreLess
        '
        resources.ApplyResources(Me.CheckEditShowMoreLess, "CheckEditShowMoreLess")
        Me.CheckEditShowMoreLess.Name = "CheckEditShowMoreLess"
        Me.CheckEditShowMoreLess.Properties.Caption = resources.GetString("CheckEditShowMoreLess.Properties.Caption")
        Me.CheckEditShowMoreLess.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.CheckEditShowMoreLess.Properties.PictureChecked = My.Resources.Resources.arrow_up
        Me.CheckEditShowMoreLess.Properties.PictureUnchecked = My.Resources.Resources.arrow_down
        Me.CheckEditShowMoreLess.StyleController = Me.LayoutControl1
        Me.CheckEditShowMoreLess.TabStop = False
        '
        'SimpleButtonOk
        '
        resources.ApplyResources(Me.SimpleButtonOk, "SimpleButtonOk")
        Me.SimpleButtonOk.Name = "SimpleButtonOk"
        Me.SimpleButtonOk.StyleController = Me.LayoutControl1
        '
        'MemoEditErrorDetails
        '
        resources.ApplyResources(Me.MemoEditErrorDetails, "MemoEditErrorDetails")
        Me.MemoEditErrorDetails.Name = "MemoEditErrorDetails"
        Me.MemoEditErrorDetails.Properties.AppearanceReadOnly.BackColor = CType(resources.GetObject("MemoEditErrorDetails.Properties.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.MemoEditErrorDetails.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.MemoEditErrorDetails.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.MemoEditErrorDetails.Properties.ReadOnly = True
        Me.MemoEditErrorDetails.StyleController = Me.LayoutControl1
        '
        'MemoEditErrorExplained
        '
        resources.ApplyResources(Me.MemoEditErrorExplained, "MemoEditErrorExplained")
        Me.MemoEditErrorExplained.Name = "MemoEditErrorExplained"
        Me.MemoEditErrorExplained.Properties.AllowMouseWheel = False
        Me.MemoEditErrorExplained.Properties.AppearanceReadOnly.BackColor = CType(resources.GetObject("MemoEditErrorExplained.Properties.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.MemoEditErrorExplained.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.MemoEditErrorExplained.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.MemoEditErrorExplained.Properties.ReadOnly = True
        Me.MemoEditErrorExplained.Properties.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.MemoEditErrorExplained.StyleController = Me.LayoutControl1
        Me.MemoEditErrorExplained.TabStop = False
        '
        'CheckEditSendReport
        '
        resources.ApplyResources(Me.CheckEditSendReport, "CheckEditSendReport")
        Me.CheckEditSendReport.Name = "CheckEditSendReport"
        Me.CheckEditSendReport.Properties.Caption = resources.GetString("CheckEditSendReport.Properties.Caption")
        Me.CheckEditSendReport.StyleController = Me.LayoutControl1
        Me.CheckEditSendReport.TabStop = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemExplain, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.EmptySpaceItem2, Me.EmptySpaceItemImage, Me.LayoutControlItemCheckEdit, Me.EmptySpaceItem3, Me.LayoutControlItemErrorDetails, Me.EmptySpaceItem4, Me.LayoutControlItem1, Me.EmptySpaceItem5, Me.LayoutControlItemWhatHappened, Me.EmptySpaceItem6})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(472, 519)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemExplain
        '
        Me.LayoutControlItemExplain.Control = Me.MemoEditErrorExplained
        resources.ApplyResources(Me.LayoutControlItemExplain, "LayoutControlItemExplain")
        Me.LayoutControlItemExplain.Location = New System.Drawing.Point(138, 0)
        Me.LayoutControlItemExplain.MaxSize = New System.Drawing.Size(0, 130)
        Me.LayoutControlItemExplain.MinSize = New System.Drawing.Size(14, 130)
        Me.LayoutControlItemExplain.Name = "LayoutControlItemExplain"
        Me.LayoutControlItemExplain.Size = New System.Drawing.Size(324, 130)
        Me.LayoutControlItemExplain.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemExplain.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItemExplain.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemExplain.TextToControlDistance = 0
        Me.LayoutControlItemExplain.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 243)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 26)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 26)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(193, 26)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SimpleButtonOk
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(193, 243)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(80, 26)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(273, 243)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(189, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItemImage
        '
        Me.EmptySpaceItemImage.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItemImage, "EmptySpaceItemImage")
        Me.EmptySpaceItemImage.Image = My.Resources.Resources.realvista_webdesign_error_128
        Me.EmptySpaceItemImage.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.EmptySpaceItemImage.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItemImage.Name = "EmptySpaceItemImage"
        Me.EmptySpaceItemImage.Size = New System.Drawing.Size(138, 163)
        Me.EmptySpaceItemImage.TextSize = New System.Drawing.Size(106, 0)
        Me.EmptySpaceItemImage.TextVisible = True
        '
        'LayoutControlItemCheckEdit
        '
        Me.LayoutControlItemCheckEdit.Control = Me.CheckEditSendReport
        resources.ApplyResources(Me.LayoutControlItemCheckEdit, "LayoutControlItemCheckEdit")
        Me.LayoutControlItemCheckEdit.Location = New System.Drawing.Point(138, 130)
        Me.LayoutControlItemCheckEdit.MaxSize = New System.Drawing.Size(0, 23)
        Me.LayoutControlItemCheckEdit.MinSize = New System.Drawing.Size(204, 23)
        Me.LayoutControlItemCheckEdit.Name = "LayoutControlItemCheckEdit"
        Me.LayoutControlItemCheckEdit.Size = New System.Drawing.Size(324, 23)
        Me.LayoutControlItemCheckEdit.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemCheckEdit.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemCheckEdit.TextToControlDistance = 0
        Me.LayoutControlItemCheckEdit.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 269)
        Me.EmptySpaceItem3.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemErrorDetails
        '
        Me.LayoutControlItemErrorDetails.Control = Me.MemoEditErrorDetails
        resources.ApplyResources(Me.LayoutControlItemErrorDetails, "LayoutControlItemErrorDetails")
        Me.LayoutControlItemErrorDetails.Location = New System.Drawing.Point(0, 305)
        Me.LayoutControlItemErrorDetails.Name = "LayoutControlItemErrorDetails"
        Me.LayoutControlItemErrorDetails.Size = New System.Drawing.Size(462, 204)
        Me.LayoutControlItemErrorDetails.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItemErrorDetails.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemErrorDetails.TextToControlDistance = 0
        Me.LayoutControlItemErrorDetails.TextVisible = False
        Me.LayoutControlItemErrorDetails.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(231, 279)
        Me.EmptySpaceItem4.MaxSize = New System.Drawing.Size(0, 26)
        Me.EmptySpaceItem4.MinSize = New System.Drawing.Size(10, 26)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(231, 26)
        Me.EmptySpaceItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CheckEditShowMoreLess
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 279)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(231, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(138, 153)
        Me.EmptySpaceItem5.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(324, 10)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemWhatHappened
        '
        Me.LayoutControlItemWhatHappened.Control = Me.MemoEditWhatJustHappened
        resources.ApplyResources(Me.LayoutControlItemWhatHappened, "LayoutControlItemWhatHappened")
        Me.LayoutControlItemWhatHappened.Location = New System.Drawing.Point(0, 163)
        Me.LayoutControlItemWhatHappened.Name = "LayoutControlItemWhatHappened"
        Me.LayoutControlItemWhatHappened.Size = New System.Drawing.Size(462, 70)
        Me.LayoutControlItemWhatHappened.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItemWhatHappened.TextSize = New System.Drawing.Size(106, 13)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 233)
        Me.EmptySpaceItem6.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem6.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'ErrorReporting
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LayoutControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErrorReporting"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.MemoEditWhatJustHappened.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditShowMoreLess.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditErrorDetails.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditErrorExplained.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditSendReport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemExplain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItemImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemErrorDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemWhatHappened, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SimpleButtonOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents MemoEditErrorDetails As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents MemoEditErrorExplained As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents CheckEditSendReport As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItemExplain As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItemCheckEdit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItemImage As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItemErrorDetails As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CheckEditShowMoreLess As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents MemoEditWhatJustHappened As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItemWhatHappened As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
End Class
