' Stands in for DevExpress.XtraBars.Alerter.AlertControl: Show puts a small window (AlertForm) with a caption and
' a text in the bottom-right corner of the owner's screen; it closes itself after AutoFormDelay ms or when clicked.
' A click on the text raises AlertClick; FormClosing is raised as the window closes.
Namespace DevExpress.XtraBars.Alerter

    Public Class AlertControl
        Inherits Component

        Public Sub New()
        End Sub

        ''' <summary>Milliseconds an alert stays open (DevExpress default 7000).</summary>
        Public Property AutoFormDelay As Integer = 7000

        ''' <summary>The alerts now open, oldest first.</summary>
        Public ReadOnly Property AlertFormList As New List(Of AlertForm)

        Public Event AlertClick As AlertClickEventHandler
        Public Event FormClosing As AlertFormClosingEventHandler

        Public Sub Show(owner As Form, caption As String, text As String, hotTrackedText As String, image As Image, tag As Object)
            Show(owner, New AlertInfo(caption, text, hotTrackedText, image, tag))
        End Sub

        Public Sub Show(owner As Form, info As AlertInfo)
            Dim f As New AlertForm(Me, info)
            Dim area = If(owner IsNot Nothing, Screen.FromControl(owner), Screen.PrimaryScreen).WorkingArea
            Dim below = AlertFormList.Select(Function(a) a.Top).DefaultIfEmpty(area.Bottom).Min()
            f.Location = New Point(area.Right - f.Width - 8, below - f.Height - 8)
            AlertFormList.Add(f)
            If owner IsNot Nothing AndAlso Not owner.IsDisposed Then f.Show(owner) Else f.Show()
        End Sub

        Friend Sub RaiseAlertClick(f As AlertForm)
            RaiseEvent AlertClick(Me, New AlertClickEventArgs(f.Info, f))
        End Sub

        Friend Sub RaiseFormClosing(f As AlertForm, reason As AlertFormCloseReason)
            AlertFormList.Remove(f)
            RaiseEvent FormClosing(Me, New AlertFormClosingEventArgs(f, reason))
        End Sub
    End Class

    Public Class AlertInfo

        Public Sub New(caption As String, text As String, hotTrackedText As String, image As Image, tag As Object)
            Me.Caption = caption
            Me.Text = text
            Me.HotTrackedText = hotTrackedText
            Me.Image = image
            Me.Tag = tag
        End Sub

        Public Property Caption As String
        Public Property Text As String
        Public Property HotTrackedText As String
        Public Property Image As Image
        Public Property Tag As Object
    End Class

    ''' <summary>The alert window.</summary>
    Public Class AlertForm
        Inherits Form

        Private ReadOnly mControl As AlertControl
        Private ReadOnly mTimer As New Timer()
        Private mReason As AlertFormCloseReason = AlertFormCloseReason.None

        Friend Sub New(control As AlertControl, info As AlertInfo)
            mControl = control
            Me.Info = info
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            Size = New Size(320, 110)
            Text = info.Caption
            ' The label only ever shows info.Text, and HotTrackedText is stored but never
            ' displayed. DevExpress instead shows the hot-tracked text while the pointer is over
            ' the alert's text.
            Dim label As New Label With {.Dock = DockStyle.Fill, .Text = info.Text, .Padding = New Padding(6), .Cursor = Cursors.Hand}
            If info.Image IsNot Nothing Then Controls.Add(New PictureBox With {.Dock = DockStyle.Left, .Image = info.Image, .Width = 40, .SizeMode = PictureBoxSizeMode.CenterImage})
            Controls.Add(label)
            label.BringToFront()
            AddHandler label.Click, Sub()
                                        mControl.RaiseAlertClick(Me)
                                        mReason = AlertFormCloseReason.AlertClick
                                        Close()
                                    End Sub
            ' AutoFormDelay is read once, when the window is built, so changing it affects only
            ' later alerts.
            mTimer.Interval = Math.Max(1, control.AutoFormDelay)
            AddHandler mTimer.Tick, Sub()
                                        mTimer.Stop()
                                        mReason = AlertFormCloseReason.Timeout
                                        Close()
                                    End Sub
        End Sub

        Public ReadOnly Property Info As AlertInfo

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            mTimer.Start()
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.Cancel Then Return
            mTimer.Stop()
            mControl.RaiseFormClosing(Me, If(mReason = AlertFormCloseReason.None, AlertFormCloseReason.CloseButton, mReason))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Enum AlertFormCloseReason
        None
        Timeout
        CloseButton
        AlertClick
    End Enum

    Public Class AlertClickEventArgs
        Inherits EventArgs
        Public Sub New(info As AlertInfo, alertForm As AlertForm)
            Me.Info = info
            Me.AlertForm = alertForm
        End Sub
        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertForm As AlertForm
    End Class

    Public Class AlertFormClosingEventArgs
        Inherits EventArgs
        Public Sub New(alertForm As AlertForm, closeReason As AlertFormCloseReason)
            Me.AlertForm = alertForm
            Me.CloseReason = closeReason
        End Sub
        Public ReadOnly Property AlertForm As AlertForm
        Public ReadOnly Property CloseReason As AlertFormCloseReason
    End Class

    Public Delegate Sub AlertClickEventHandler(sender As Object, e As AlertClickEventArgs)
    Public Delegate Sub AlertFormClosingEventHandler(sender As Object, e As AlertFormClosingEventArgs)

End Namespace
