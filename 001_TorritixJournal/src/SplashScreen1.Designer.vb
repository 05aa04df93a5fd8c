<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen1
    Inherits DevExpress.XtraSplashScreen.SplashScreen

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
        Me.pictureEdit2 = New DevExpress.XtraEditors.PictureEdit()
        Me.labelControlTask = New DevExpress.XtraEditors.LabelControl()
        Me.marqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.SmoothLabelBuild = New Torritix.Journal.SmoothLabel()
        CType(Me.pictureEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.marqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureEdit2
        '
        Me.pictureEdit2.BackgroundImage = My.Resources.Resources.Dorvavik_logo
        Me.pictureEdit2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pictureEdit2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictureEdit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureEdit2.EditValue = My.Resources.Resources.EmptyPixel
        Me.pictureEdit2.Location = New System.Drawing.Point(0, 0)
        Me.pictureEdit2.Name = "pictureEdit2"
        Me.pictureEdit2.Properties.AllowFocused = False
        Me.pictureEdit2.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pictureEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.pictureEdit2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pictureEdit2.Properties.ShowMenu = False
        Me.pictureEdit2.Size = New System.Drawing.Size(507, 303)
        Me.pictureEdit2.TabIndex = 14
        '
        'labelControlTask
        '
        Me.labelControlTask.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.labelControlTask.Appearance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.labelControlTask.Appearance.ForeColor = System.Drawing.Color.Black
        Me.labelControlTask.Appearance.Options.UseBackColor = True
        Me.labelControlTask.Appearance.Options.UseFont = True
        Me.labelControlTask.Appearance.Options.UseForeColor = True
        Me.labelControlTask.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.labelControlTask.Location = New System.Drawing.Point(18, 277)
        Me.labelControlTask.Name = "labelControlTask"
        Me.labelControlTask.Size = New System.Drawing.Size(50, 13)
        Me.labelControlTask.TabIndex = 12
        Me.labelControlTask.Text = "Starting..."
        '
        'marqueeProgressBarControl1
        '
        Me.marqueeProgressBarControl1.EditValue = 0
        Me.marqueeProgressBarControl1.Location = New System.Drawing.Point(18, 265)
        Me.marqueeProgressBarControl1.Name = "marqueeProgressBarControl1"
        Me.marqueeProgressBarControl1.Size = New System.Drawing.Size(470, 5)
        Me.marqueeProgressBarControl1.TabIndex = 10
        '
        'SmoothLabelBuild
        '
        Me.SmoothLabelBuild.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SmoothLabelBuild.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.SmoothLabelBuild.ForeColor = System.Drawing.Color.Black
        Me.SmoothLabelBuild.Location = New System.Drawing.Point(351, 275)
        Me.SmoothLabelBuild.Name = "SmoothLabelBuild"
        Me.SmoothLabelBuild.Size = New System.Drawing.Size(141, 15)
        Me.SmoothLabelBuild.TabIndex = 20
        Me.SmoothLabelBuild.Text = "Build: 333.333.333"
        Me.SmoothLabelBuild.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SmoothLabelBuild.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.SmoothLabelBuild.Visible = False
        '
        'SplashScreen1
        '
        Me.AllowControlsInImageMode = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(507, 303)
        Me.Controls.Add(Me.SmoothLabelBuild)
        Me.Controls.Add(Me.labelControlTask)
        Me.Controls.Add(Me.marqueeProgressBarControl1)
        Me.Controls.Add(Me.pictureEdit2)
        Me.Name = "SplashScreen1"
        Me.ShowIcon = False
        Me.SplashImage = My.Resources.Resources.Dorvavik_logo
        Me.Text = "Form1"
        Me.TopMost = True
        CType(Me.pictureEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.marqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pictureEdit2 As DevExpress.XtraEditors.PictureEdit
    Private WithEvents labelControlTask As DevExpress.XtraEditors.LabelControl
    Private WithEvents marqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents SmoothLabelBuild As SmoothLabel
End Class
