<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginUserForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginUserForm))
        Me.LayoutControlLogin = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelControlFeedback = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButtonOk = New DevExpress.XtraEditors.SimpleButton()
        Me.LookUpEditAccountClient = New DevExpress.XtraEditors.LookUpEdit()
        Me.TextEditPassword = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUserName = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroupLogin = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemAccountClient = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemFeedback = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItemLogin = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItemOkButton = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControlLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlLogin.SuspendLayout()
        CType(Me.LookUpEditAccountClient.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemAccountClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemFeedback, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItemLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemOkButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlLogin
        '
        Me.LayoutControlLogin.AllowCustomization = False
        Me.LayoutControlLogin.Controls.Add(Me.LabelControlFeedback)
        Me.LayoutControlLogin.Controls.Add(Me.SimpleButtonOk)
        Me.LayoutControlLogin.Controls.Add(Me.LookUpEditAccountClient)
        Me.LayoutControlLogin.Controls.Add(Me.TextEditPassword)
        Me.LayoutControlLogin.Controls.Add(Me.TextEditUserName)
        Me.LayoutControlLogin.Controls.Add(Me.SimpleButtonCancel)
        resources.ApplyResources(Me.LayoutControlLogin, "LayoutControlLogin")
        Me.LayoutControlLogin.Name = "LayoutControlLogin"
        Me.LayoutControlLogin.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(571, 171, 250, 350)
        Me.LayoutControlLogin.OptionsFocus.EnableAutoTabOrder = False
        Me.LayoutControlLogin.OptionsFocus.MoveFocusDirection = DevExpress.XtraLayout.MoveFocusDirection.DownThenAcross
        Me.LayoutControlLogin.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlLogin.Root = Me.LayoutControlGroupLogin
        '
        'LabelControlFeedback
        '
        Me.LabelControlFeedback.Appearance.ForeColor = CType(resources.GetObject("LabelControlFeedback.Appearance.ForeColor"), System.Drawing.Color)
        Me.LabelControlFeedback.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.LabelControlFeedback, "LabelControlFeedback")
        Me.LabelControlFeedback.Name = "LabelControlFeedback"
        Me.LabelControlFeedback.StyleController = Me.LayoutControlLogin
        '
        'SimpleButtonOk
        '
        Me.SimpleButtonOk.CausesValidation = False
        Me.SimpleButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.SimpleButtonOk, "SimpleButtonOk")
        Me.SimpleButtonOk.Name = "SimpleButtonOk"
        Me.SimpleButtonOk.ShowToolTips = False
        Me.SimpleButtonOk.StyleController = Me.LayoutControlLogin
        '
        'LookUpEditAccountClient
        '
        Me.LookUpEditAccountClient.CausesValidation = False
        Me.LookUpEditAccountClient.EnterMoveNextControl = True
        resources.ApplyResources(Me.LookUpEditAccountClient, "LookUpEditAccountClient")
        Me.LookUpEditAccountClient.Name = "LookUpEditAccountClient"
        Me.LookUpEditAccountClient.Properties.Appearance.Font = CType(resources.GetObject("LookUpEditAccountClient.Properties.Appearance.Font"), System.Drawing.Font)
        Me.LookUpEditAccountClient.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditAccountClient.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("LookUpEditAccountClient.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.LookUpEditAccountClient.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.LookUpEditAccountClient.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("LookUpEditAccountClient.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.LookUpEditAccountClient.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("LookUpEditAccountClient.Properties.Columns"), resources.GetString("LookUpEditAccountClient.Properties.Columns1")), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("LookUpEditAccountClient.Properties.Columns2"), resources.GetString("LookUpEditAccountClient.Properties.Columns3"))})
        Me.LookUpEditAccountClient.Properties.ImmediatePopup = True
        Me.LookUpEditAccountClient.Properties.NullText = resources.GetString("LookUpEditAccountClient.Properties.NullText")
        Me.LookUpEditAccountClient.Properties.PopupWidth = 300
        Me.LookUpEditAccountClient.Properties.ShowFooter = False
        Me.LookUpEditAccountClient.ShowToolTips = False
        Me.LookUpEditAccountClient.StyleController = Me.LayoutControlLogin
        '
        'TextEditPassword
        '
        Me.TextEditPassword.EnterMoveNextControl = True
        resources.ApplyResources(Me.TextEditPassword, "TextEditPassword")
        Me.TextEditPassword.Name = "TextEditPassword"
        Me.TextEditPassword.Properties.Appearance.Font = CType(resources.GetObject("TextEditPassword.Properties.Appearance.Font"), System.Drawing.Font)
        Me.TextEditPassword.Properties.Appearance.Options.UseFont = True
        Me.TextEditPassword.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("TextEditPassword.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.TextEditPassword.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.TextEditPassword.Properties.MaxLength = 100
        Me.TextEditPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditPassword.StyleController = Me.LayoutControlLogin
        '
        'TextEditUserName
        '
        Me.TextEditUserName.EnterMoveNextControl = True
        resources.ApplyResources(Me.TextEditUserName, "TextEditUserName")
        Me.TextEditUserName.Name = "TextEditUserName"
        Me.TextEditUserName.Properties.Appearance.Font = CType(resources.GetObject("TextEditUserName.Properties.Appearance.Font"), System.Drawing.Font)
        Me.TextEditUserName.Properties.Appearance.Options.UseFont = True
        Me.TextEditUserName.Properties.AppearanceFocused.BackColor = CType(resources.GetObject("TextEditUserName.Properties.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.TextEditUserName.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.TextEditUserName.StyleController = Me.LayoutControlLogin
        '
        'SimpleButtonCancel
        '
        Me.SimpleButtonCancel.CausesValidation = False
        Me.SimpleButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.SimpleButtonCancel, "SimpleButtonCancel")
        Me.SimpleButtonCancel.Name = "SimpleButtonCancel"
        Me.SimpleButtonCancel.StyleController = Me.LayoutControlLogin
        '
        'LayoutControlGroupLogin
        '
        resources.ApplyResources(Me.LayoutControlGroupLogin, "LayoutControlGroupLogin")
        Me.LayoutControlGroupLogin.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroupLogin.GroupBordersVisible = False
        Me.LayoutControlGroupLogin.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemUserName, Me.LayoutControlItemPassword, Me.LayoutControlItemAccountClient, Me.LayoutControlItemFeedback, Me.SimpleLabelItemLogin, Me.LayoutControlItemOkButton, Me.LayoutControlItemCancel, Me.EmptySpaceItem3, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.EmptySpaceItem6})
        Me.LayoutControlGroupLogin.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupLogin.Name = "Root"
        Me.LayoutControlGroupLogin.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 0, 5)
        Me.LayoutControlGroupLogin.Size = New System.Drawing.Size(379, 162)
        Me.LayoutControlGroupLogin.TextVisible = False
        '
        'LayoutControlItemUserName
        '
        Me.LayoutControlItemUserName.Control = Me.TextEditUserName
        resources.ApplyResources(Me.LayoutControlItemUserName, "LayoutControlItemUserName")
        Me.LayoutControlItemUserName.Location = New System.Drawing.Point(93, 10)
        Me.LayoutControlItemUserName.Name = "LayoutControlItemUserName"
        Me.LayoutControlItemUserName.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 5)
        Me.LayoutControlItemUserName.Size = New System.Drawing.Size(266, 27)
        Me.LayoutControlItemUserName.TextSize = New System.Drawing.Size(83, 13)
        '
        'LayoutControlItemPassword
        '
        Me.LayoutControlItemPassword.Control = Me.TextEditPassword
        resources.ApplyResources(Me.LayoutControlItemPassword, "LayoutControlItemPassword")
        Me.LayoutControlItemPassword.Location = New System.Drawing.Point(93, 37)
        Me.LayoutControlItemPassword.Name = "LayoutControlItemPassword"
        Me.LayoutControlItemPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 5)
        Me.LayoutControlItemPassword.Size = New System.Drawing.Size(266, 27)
        Me.LayoutControlItemPassword.TextSize = New System.Drawing.Size(83, 13)
        '
        'LayoutControlItemAccountClient
        '
        Me.LayoutControlItemAccountClient.Control = Me.LookUpEditAccountClient
        resources.ApplyResources(Me.LayoutControlItemAccountClient, "LayoutControlItemAccountClient")
        Me.LayoutControlItemAccountClient.Location = New System.Drawing.Point(93, 64)
        Me.LayoutControlItemAccountClient.Name = "LayoutControlItemAccountClient"
        Me.LayoutControlItemAccountClient.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 5)
        Me.LayoutControlItemAccountClient.Size = New System.Drawing.Size(266, 27)
        Me.LayoutControlItemAccountClient.TextSize = New System.Drawing.Size(83, 13)
        Me.LayoutControlItemAccountClient.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItemFeedback
        '
        Me.LayoutControlItemFeedback.Control = Me.LabelControlFeedback
        resources.ApplyResources(Me.LayoutControlItemFeedback, "LayoutControlItemFeedback")
        Me.LayoutControlItemFeedback.Location = New System.Drawing.Point(93, 91)
        Me.LayoutControlItemFeedback.MinSize = New System.Drawing.Size(146, 17)
        Me.LayoutControlItemFeedback.Name = "LayoutControlItemFeedback"
        Me.LayoutControlItemFeedback.Size = New System.Drawing.Size(266, 40)
        Me.LayoutControlItemFeedback.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemFeedback.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemFeedback.TextVisible = False
        '
        'SimpleLabelItemLogin
        '
        Me.SimpleLabelItemLogin.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItemLogin, "SimpleLabelItemLogin")
        Me.SimpleLabelItemLogin.Location = New System.Drawing.Point(0, 10)
        Me.SimpleLabelItemLogin.MinSize = New System.Drawing.Size(90, 112)
        Me.SimpleLabelItemLogin.Name = "SimpleLabelItemLogin"
        Me.SimpleLabelItemLogin.Size = New System.Drawing.Size(93, 147)
        Me.SimpleLabelItemLogin.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.SimpleLabelItemLogin.TextSize = New System.Drawing.Size(83, 13)
        '
        'LayoutControlItemOkButton
        '
        Me.LayoutControlItemOkButton.Control = Me.SimpleButtonOk
        resources.ApplyResources(Me.LayoutControlItemOkButton, "LayoutControlItemOkButton")
        Me.LayoutControlItemOkButton.Location = New System.Drawing.Point(185, 131)
        Me.LayoutControlItemOkButton.Name = "LayoutControlItemOkButton"
        Me.LayoutControlItemOkButton.Size = New System.Drawing.Size(72, 26)
        Me.LayoutControlItemOkButton.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemOkButton.TextVisible = False
        '
        'LayoutControlItemCancel
        '
        Me.LayoutControlItemCancel.Control = Me.SimpleButtonCancel
        resources.ApplyResources(Me.LayoutControlItemCancel, "LayoutControlItemCancel")
        Me.LayoutControlItemCancel.Location = New System.Drawing.Point(257, 131)
        Me.LayoutControlItemCancel.Name = "LayoutControlItemCancel"
        Me.LayoutControlItemCancel.Size = New System.Drawing.Size(102, 26)
        Me.LayoutControlItemCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemCancel.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(93, 131)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(92, 26)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(93, 0)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(266, 10)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(359, 0)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(10, 0)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(10, 157)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(93, 10)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LoginUserForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.SimpleButtonCancel
        Me.Controls.Add(Me.LayoutControlLogin)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginUserForm"
        Me.NormalBounds = New System.Drawing.Rectangle(15, 15, 305, 298)
        Me.NormalSize = New System.Drawing.Size(305, 298)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.LayoutControlLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlLogin.ResumeLayout(False)
        CType(Me.LookUpEditAccountClient.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemAccountClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemFeedback, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItemLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemOkButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControlLogin As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroupLogin As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LabelControlFeedback As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LookUpEditAccountClient As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TextEditPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItemUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemAccountClient As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemOkButton As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemCancel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemFeedback As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItemLogin As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
End Class
