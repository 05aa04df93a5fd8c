''' <summary>
''' Shows an error dialog whose explanation text depends on whether the error is fatal, with a
''' details pane the user can expand or collapse. Callers pass the fatal flag to the constructor and
''' the text through ErrorDetails before showing the form, then read DialogResult: OK means the user
''' ticked the send-report box.
''' </summary>
Public Class ErrorReporting
    Private IsFatal As Boolean = False


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal pIsFatal As Boolean)
        ' Runs the designer setup first so the controls exist before the flag is stored.
        MyClass.New()
        IsFatal = pIsFatal
    End Sub
    Public WriteOnly Property ErrorDetails() As String
        Set(ByVal value As String)
            MemoEditErrorDetails.Text = value
        End Set
    End Property
    Private Sub ErrorReporting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is read only here at load, so it must be set before the form is shown.
        If IsFatal Then
            MemoEditErrorExplained.Text = Common.Resources.ErrorsRes.FatalExceptionPrompt
        Else
            MemoEditErrorExplained.Text = Common.Resources.ErrorsRes.NonFatalExceptionPrompt
        End If
        SimpleButtonOk.Focus()
    End Sub
    Private Sub SimpleButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButtonOk.Click
        If CheckEditSendReport.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub CheckEditShowMoreLess_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditShowMoreLess.CheckedChanged
        ' Decides from the pane's visibility rather than the checkbox state; adding and removing
        ' the same 220 pixels keeps the form height balanced across toggles.
        If LayoutControlItemErrorDetails.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never Then
            LayoutControlItemErrorDetails.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Me.Height = Me.Height + 220
            CheckEditShowMoreLess.Text = "Hide"
        Else
            LayoutControlItemErrorDetails.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.Height = Me.Height - 220
            CheckEditShowMoreLess.Text = "Show"
        End If
    End Sub
End Class
