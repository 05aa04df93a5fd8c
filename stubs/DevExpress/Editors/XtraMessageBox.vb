' Stands in for DevExpress.XtraEditors.XtraMessageBox: a modal message window that returns the button the user pressed.
Namespace DevExpress.XtraEditors

    Public NotInheritable Class XtraMessageBox

        Private Sub New()
        End Sub

        Public Shared Function Show(text As String) As DialogResult
            Return Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon,
                                    defaultButton As MessageBoxDefaultButton) As DialogResult
            ' The window is a plain Windows Forms dialog made of a label, an optional system icon
            ' and a row of buttons. The DevExpress message box draws with skins and appearance
            ' settings, and none of them apply here.
            Using f As New XtraMessageBoxForm(text, caption, buttons, icon, defaultButton)
                Dim owner = Form.ActiveForm
                If TypeOf owner Is DevExpress.XtraEditors.Popup.PopupForm Then owner = owner.Owner
                If owner IsNot Nothing AndAlso owner.InvokeRequired Then owner = Nothing
                If owner IsNot Nothing AndAlso owner.Visible Then Return f.ShowDialog(owner)
                f.StartPosition = FormStartPosition.CenterScreen
                Return f.ShowDialog()
            End Using
        End Function
    End Class

    ''' <summary>The window XtraMessageBox shows.</summary>
    Friend Class XtraMessageBoxForm
        Inherits XtraForm

        Friend Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton)
            Me.Text = If(caption, "")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            Padding = New Padding(12)

            Dim layout As New TableLayoutPanel() With {.AutoSize = True, .ColumnCount = 2, .RowCount = 2, .Dock = DockStyle.Fill}
            Dim sysIcon = IconFor(icon)
            If sysIcon IsNot Nothing Then
                layout.Controls.Add(New PictureBox() With {.Image = sysIcon.ToBitmap(), .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(0, 0, 12, 0)}, 0, 0)
            End If
            Dim msg As New Label() With {.Text = If(text, ""), .AutoSize = True, .MaximumSize = New Size(480, 0), .Margin = New Padding(0, 4, 0, 12)}
            layout.Controls.Add(msg, 1, 0)

            Dim bar As New FlowLayoutPanel() With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill, .WrapContents = False}
            Dim results = ResultsFor(buttons)
            Dim made As New List(Of Button)()
            For Each r In results
                Dim b As New Button() With {.Text = CaptionFor(r), .DialogResult = r, .MinimumSize = New Size(75, 23), .AutoSize = True}
                made.Add(b)
            Next
            For i = made.Count - 1 To 0 Step -1
                bar.Controls.Add(made(i))
            Next
            ' Mono's TableLayoutPanel does not widen its columns for a spanning row: a short message still shows every button.
            layout.MinimumSize = New Size(made.Sum(Function(b) Math.Max(b.MinimumSize.Width, b.PreferredSize.Width) + b.Margin.Horizontal), 0)
            layout.Controls.Add(bar, 0, 1)
            layout.SetColumnSpan(bar, 2)
            Controls.Add(layout)

            Dim defIndex = If(defaultButton = MessageBoxDefaultButton.Button3, 2, If(defaultButton = MessageBoxDefaultButton.Button2, 1, 0))
            defIndex = Math.Min(defIndex, made.Count - 1)
            AcceptButton = made(defIndex)
            ActiveControl = made(defIndex)
            Dim cancel = made.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Cancel OrElse b.DialogResult = DialogResult.No)
            If made.Count = 1 Then CancelButton = made(0) Else If cancel IsNot Nothing AndAlso cancel.DialogResult = DialogResult.Cancel Then CancelButton = cancel
        End Sub

        Private Shared Function ResultsFor(buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case Else : Return {DialogResult.OK}
            End Select
        End Function

        Private Shared Function CaptionFor(r As DialogResult) As String
            Select Case r
                Case DialogResult.OK : Return "OK"
                Case DialogResult.Cancel : Return "Cancel"
                Case DialogResult.Yes : Return "&Yes"
                Case DialogResult.No : Return "&No"
                Case DialogResult.Retry : Return "&Retry"
                Case DialogResult.Abort : Return "&Abort"
                Case Else : Return "&Ignore"
            End Select
        End Function

        Private Shared Function IconFor(icon As MessageBoxIcon) As Icon
            Select Case icon
                Case MessageBoxIcon.Error : Return SystemIcons.Error
                Case MessageBoxIcon.Warning : Return SystemIcons.Warning
                Case MessageBoxIcon.Information : Return SystemIcons.Information
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case Else : Return Nothing
            End Select
        End Function
    End Class

End Namespace
