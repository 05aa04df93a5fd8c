<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogOutUserWarningForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogOutUserWarningForm))
        Me.LayoutControlLogOut = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButtonLogOutNow = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControlLogOutMessage = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroupLogout = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemLogoutMessage = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SimpleLabelItemIcon = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControlLogOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlLogOut.SuspendLayout()
        CType(Me.LayoutControlGroupLogout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemLogoutMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItemIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlLogOut
        '
        Me.LayoutControlLogOut.Controls.Add(Me.SimpleButtonLogOutNow)
        Me.LayoutControlLogOut.Controls.Add(Me.SimpleButtonCancel)
        Me.LayoutControlLogOut.Controls.Add(Me.LabelControlLogOutMessage)
        resources.ApplyResources(Me.LayoutControlLogOut, "LayoutControlLogOut")
        Me.LayoutControlLogOut.Name = "LayoutControlLogOut"
        Me.LayoutControlLogOut.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1816, 214, 250, 350)
        Me.LayoutControlLogOut.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControlLogOut.Root = Me.LayoutControlGroupLogout
        '
        'SimpleButtonLogOutNow
        '
        resources.ApplyResources(Me.SimpleButtonLogOutNow, "SimpleButtonLogOutNow")
        Me.SimpleButtonLogOutNow.Name = "SimpleButtonLogOutNow"
        Me.SimpleButtonLogOutNow.StyleController = Me.LayoutControlLogOut
        '
        'SimpleButtonCancel
        '
        resources.ApplyResources(Me.SimpleButtonCancel, "SimpleButtonCancel")
        Me.SimpleButtonCancel.Name = "SimpleButtonCancel"
        Me.SimpleButtonCancel.StyleController = Me.LayoutControlLogOut
        '
        'LabelControlLogOutMessage
        '
        resources.ApplyResources(Me.LabelControlLogOutMessage, "LabelControlLogOutMessage")
        Me.LabelControlLogOutMessage.Name = "LabelControlLogOutMessage"
        Me.LabelControlLogOutMessage.StyleController = Me.LayoutControlLogOut
        '
        'LayoutControlGroupLogout
        '
        resources.ApplyResources(Me.LayoutControlGroupLogout, "LayoutControlGroupLogout")
        Me.LayoutControlGroupLogout.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroupLogout.GroupBordersVisible = False
        Me.LayoutControlGroupLogout.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemLogoutMessage, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem1, Me.SimpleLabelItemIcon, Me.EmptySpaceItem2})
        Me.LayoutControlGroupLogout.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupLogout.Name = "Root"
        Me.LayoutControlGroupLogout.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 0)
        Me.LayoutControlGroupLogout.Size = New System.Drawing.Size(398, 152)
        Me.LayoutControlGroupLogout.TextVisible = False
        '
        'LayoutControlItemLogoutMessage
        '
        Me.LayoutControlItemLogoutMessage.Control = Me.LabelControlLogOutMessage
        resources.ApplyResources(Me.LayoutControlItemLogoutMessage, "LayoutControlItemLogoutMessage")
        Me.LayoutControlItemLogoutMessage.Location = New System.Drawing.Point(140, 0)
        Me.LayoutControlItemLogoutMessage.MaxSize = New System.Drawing.Size(0, 94)
        Me.LayoutControlItemLogoutMessage.MinSize = New System.Drawing.Size(134, 94)
        Me.LayoutControlItemLogoutMessage.Name = "LayoutControlItemLogoutMessage"
        Me.LayoutControlItemLogoutMessage.Size = New System.Drawing.Size(248, 94)
        Me.LayoutControlItemLogoutMessage.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemLogoutMessage.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemLogoutMessage.TextToControlDistance = 0
        Me.LayoutControlItemLogoutMessage.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButtonCancel
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(269, 94)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(119, 26)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SimpleButtonLogOutNow
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(140, 94)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(119, 26)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(259, 94)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(10, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'SimpleLabelItemIcon
        '
        Me.SimpleLabelItemIcon.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItemIcon, "SimpleLabelItemIcon")
        Me.SimpleLabelItemIcon.Image = My.Resources.Resources.realvista_communications_close_session_128
        Me.SimpleLabelItemIcon.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.SimpleLabelItemIcon.Location = New System.Drawing.Point(0, 0)
        Me.SimpleLabelItemIcon.MinSize = New System.Drawing.Size(7, 17)
        Me.SimpleLabelItemIcon.Name = "SimpleLabelItemIcon"
        Me.SimpleLabelItemIcon.Size = New System.Drawing.Size(140, 147)
        Me.SimpleLabelItemIcon.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.SimpleLabelItemIcon.TextSize = New System.Drawing.Size(3, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(140, 120)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(248, 27)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LogOutUserWarningForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControlLogOut)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForceWindowState = Torritix.Journal.BaseForm.OpenFormMethod.ShowInteractive
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogOutUserWarningForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.LayoutControlLogOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlLogOut.ResumeLayout(False)
        CType(Me.LayoutControlGroupLogout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemLogoutMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItemIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControlLogOut As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroupLogout As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LabelControlLogOutMessage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItemLogoutMessage As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleButtonLogOutNow As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItemIcon As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
End Class
