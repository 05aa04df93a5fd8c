<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallationFailure
    Inherits BaseForm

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
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.installationErrorRadioButton = New System.Windows.Forms.RadioButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.InstallationStopedRadioButton = New System.Windows.Forms.RadioButton()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ErrorDescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 9)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(214, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Application has detected a failed installation."
        '
        'installationErrorRadioButton
        '
        Me.installationErrorRadioButton.AutoSize = True
        Me.installationErrorRadioButton.Checked = True
        Me.installationErrorRadioButton.Location = New System.Drawing.Point(12, 63)
        Me.installationErrorRadioButton.Name = "installationErrorRadioButton"
        Me.installationErrorRadioButton.Size = New System.Drawing.Size(201, 17)
        Me.installationErrorRadioButton.TabIndex = 1
        Me.installationErrorRadioButton.TabStop = True
        Me.installationErrorRadioButton.Text = "An error occurred during installation."
        Me.installationErrorRadioButton.UseVisualStyleBackColor = True
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(12, 28)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(144, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Please tell us what happened."
        '
        'InstallationStopedRadioButton
        '
        Me.InstallationStopedRadioButton.AutoSize = True
        Me.InstallationStopedRadioButton.Location = New System.Drawing.Point(14, 239)
        Me.InstallationStopedRadioButton.Name = "InstallationStopedRadioButton"
        Me.InstallationStopedRadioButton.Size = New System.Drawing.Size(148, 17)
        Me.InstallationStopedRadioButton.TabIndex = 3
        Me.InstallationStopedRadioButton.Text = "I stopped the installation."
        Me.InstallationStopedRadioButton.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(101, 281)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(240, 23)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "Report an unsuccessful installation"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ErrorDescriptionTextBox
        '
        Me.ErrorDescriptionTextBox.Location = New System.Drawing.Point(43, 114)
        Me.ErrorDescriptionTextBox.Multiline = True
        Me.ErrorDescriptionTextBox.Name = "ErrorDescriptionTextBox"
        Me.ErrorDescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ErrorDescriptionTextBox.Size = New System.Drawing.Size(381, 107)
        Me.ErrorDescriptionTextBox.TabIndex = 5
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(43, 95)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(124, 13)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "Please describe the error."
        '
        'InstallationFailure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.ErrorDescriptionTextBox)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.InstallationStopedRadioButton)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.installationErrorRadioButton)
        Me.Controls.Add(Me.LabelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "InstallationFailure"
        Me.Text = "Installation Failure"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents installationErrorRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents InstallationStopedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ErrorDescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
End Class
