''' <summary>
''' Lets the user report whether an installation was stopped or ended in an error. Choosing the
''' error option enables the description box and relabels the button, and the stopped option
''' disables it again. Because FormClosing copies the choice and text into InstallationError and
''' ErrorDescription on every close path, including the window's close box, callers should read
''' those properties only after the dialog has closed.
''' </summary>
Public Class InstallationFailure
    Inherits BaseForm

    Public Property InstallationError As Boolean
    Public Property ErrorDescription As String

    Private Sub InstallationStopedRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles InstallationStopedRadioButton.CheckedChanged
        ErrorDescriptionTextBox.Enabled = False
        ButtonClose.Text = "Close"
    End Sub

    Private Sub installationErrorRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles installationErrorRadioButton.CheckedChanged
        ErrorDescriptionTextBox.Enabled = True
        ButtonClose.Text = "Report an unsuccessful installation"
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub InstallationFailure_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If installationErrorRadioButton.Checked Then
            InstallationError = True
        Else
            InstallationError = False
        End If
        ErrorDescription = ErrorDescriptionTextBox.Text
    End Sub
End Class
