' Shows a logout warning that counts down from 30 seconds. It closes with OK when the count runs
' out or the user picks log out now, and with Cancel when the user dismisses it. Loading starts a
' one-second timer whose ticks arrive off the UI thread and are marshalled through Invoke. The
' flags record why the form is closing so FormClosed can settle the DialogResult.
Imports Torritix.Data.DataLayer
Imports Torritix.Data.Queries
Imports pvStdLib
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports DevExpress.XtraGrid.Views.Grid
Imports Torritix.Journal
Imports CommonBll
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Torritix.Data
Imports DevExpress.XtraGrid.Views.Base

Public Class LogOutUserWarningForm
#Region "Embedded classes"
    Delegate Sub SetLabelCallback()
#End Region
#Region "Private data"
    'mo timer
    Private m_Timer As Timers.Timer = Nothing
    ' moguce vreme u sekundama
    Private m_CountDownSeconds As Integer = 30

    Private m_UserCancelled As Boolean = False
    Private m_LoggoutOrdered As Boolean = False
    Private m_CountDownWasReached As Boolean = False
#End Region


#Region "Start the countDown Timer and display count down event"

    'initialize and start the timer 
    Private Sub Start()
        ' Without a synchronizing object, Elapsed is raised on a thread-pool thread, which is why
        ' the handler marshals its work through Invoke.
        m_Timer = New Timers.Timer(1000)
        AddHandler m_Timer.Elapsed, AddressOf Timer_Elapsed
        m_Timer.Enabled = True
        m_Timer.Start()
    End Sub

    'handler for the Timers Elapsed event
    Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)

        Dim callbackSet As New SetLabelCallback(AddressOf SetLabel)
        Dim callbackEnd As New SetLabelCallback(AddressOf EndCountDown)

        ' check whether the form handle is created or not. 
        If IsHandleCreated Then
            ' Starting at 30, the first tick shows 29 and the thirtieth shows 0, so the zero
            ' branch runs on the thirty-first tick.
            If m_CountDownSeconds > 0 AndAlso Not m_UserCancelled Then
                ' setting label text
                Invoke(callbackSet)
            ElseIf m_CountDownSeconds = 0 Then
                If Not IsDisposed Or Disposing Then
                    'cannot set labels of disposed object
                    Invoke(callbackEnd)
                    m_Timer.Stop()
                    m_Timer.Dispose()
                    m_Timer = Nothing
                End If
            Else
                ' Reached after the user has cancelled while seconds remain, so no further ticks
                ' touch the closing form.
                m_Timer.Stop()
                m_Timer.Dispose()
            End If
        Else
            ' The form is gone, so stop the timer that raised this tick.
            Dim elapsedTimer As Timers.Timer = TryCast(sender, Timers.Timer)
            ' Without a window handle, Invoke cannot marshal, so the timer that raised this tick
            ' is stopped directly.
            If elapsedTimer IsNot Nothing Then
                elapsedTimer.Stop()
                elapsedTimer.Dispose()
            End If
        End If
    End Sub

    'sets the label
    Private Sub SetLabel()
        m_CountDownSeconds -= 1
        Me.LabelControlLogOutMessage.Text = String.Format(My.Resources.Resources.YouWillBeLoggedOut, m_CountDownSeconds.ToString)
    End Sub

#End Region

#Region "End of countdown"
    'Timer reached count Down value of 30 seconds
    'Exit the application 
    Private Sub EndCountDown()
        ' Set before Close so that FormClosed keeps the OK result instead of replacing it with
        ' Cancel.
        m_CountDownWasReached = True
        DialogResult = DialogResult.OK
        If Not IsDisposed OrElse Disposing Then
            Close()
        End If
    End Sub
#End Region

#Region "User cancelled the countDown event"

    'User just closed the window
    Private Sub SimpleButtonCancel_Click(sender As Object, e As EventArgs) Handles SimpleButtonCancel.Click
        m_UserCancelled = True
        If Not IsDisposed Then
            Close()
        End If
    End Sub

    Private Sub LogOutUserWarningForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Any other close, such as the Cancel button or the window's close box, ends with
        ' DialogResult Cancel.
        If m_CountDownWasReached OrElse m_LoggoutOrdered Then
        Else
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub SimpleButtonLogOutNow_Click(sender As Object, e As EventArgs) Handles SimpleButtonLogOutNow.Click
        m_UserCancelled = True
        ' m_UserCancelled stops later ticks from updating the label, and m_LoggoutOrdered
        ' preserves the OK result through FormClosed.
        m_LoggoutOrdered = True
        DialogResult = DialogResult.OK
        If Not IsDisposed Then
            InvokeClose()
        End If
    End Sub

#End Region

    Private Sub LogOutUserWarningForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Start()
    End Sub
End Class
