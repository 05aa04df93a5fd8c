' Stands in for DevExpress.XtraSplashScreen: a splash form running on its own UI thread, driven by SplashScreenManager commands.
Imports System.Threading

Namespace DevExpress.XtraSplashScreen

    ''' <summary>Base of splash forms; commands sent through SplashScreenManager arrive in ProcessCommand on the splash form's thread.</summary>
    Public Class SplashScreen
        Inherits DevExpress.XtraEditors.XtraForm

        Private mSplashImage As Image

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
        End Sub

        Public Property AllowControlsInImageMode As Boolean

        Public Property SplashImage As Image
            Get
                Return mSplashImage
            End Get
            Set(value As Image)
                mSplashImage = value
                BackgroundImage = value
            End Set
        End Property

        Public Overridable Sub ProcessCommand(cmd As System.Enum, arg As Object)
        End Sub
    End Class

    Public Class SplashScreenManager
        Private Shared sDefault As SplashScreenManager
        Private mForm As Form
        Private mThread As Thread

        Private Sub New()
        End Sub

        Public Shared Property ActivateParentOnSplashFormClosing As Boolean = True

        ''' <summary>The manager of the splash form now shown, or Nothing.</summary>
        Public Shared ReadOnly Property [Default] As SplashScreenManager
            Get
                Return sDefault
            End Get
        End Property

        ''' <summary>Creates the form of the given type on a new UI thread and shows it; returns once it is shown.</summary>
        Public Shared Sub ShowForm(formType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            If sDefault IsNot Nothing Then Return
            Dim m As New SplashScreenManager()
            Dim parent = Form.ActiveForm
            ' Under Mono every Windows Forms synchronization context posts through one control, made on the thread that first
            ' makes a control: make it here on the caller's (the UI) thread, not on the splash thread, which ends with the splash.
            If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
            Dim ready As New ManualResetEvent(False)
            Dim failure As Exception = Nothing
            m.mThread = New Thread(Sub()
                                       Try
                                           m.mForm = DirectCast(Activator.CreateInstance(formType), Form)
                                           AddHandler m.mForm.Shown, Sub(s, e) ready.Set()
                                           Application.Run(m.mForm)
                                       Catch ex As Exception
                                           failure = ex
                                       Finally
                                           ready.Set()
                                       End Try
                                   End Sub)
            m.mThread.SetApartmentState(ApartmentState.STA)
            m.mThread.IsBackground = True
            m.mThread.Start()
            ready.WaitOne()
            If failure IsNot Nothing Then Throw New InvalidOperationException("The splash form could not be shown.", failure)
            m.mParent = parent
            sDefault = m
        End Sub

        Private mParent As Form

        ''' <summary>Closes the splash form and ends its thread.</summary>
        Public Shared Sub CloseForm(fadeOut As Boolean)
            Dim m = sDefault
            If m Is Nothing Then Return
            sDefault = Nothing
            m.Invoke(Sub() m.mForm.Close())
            m.mThread.Join(5000)
            If ActivateParentOnSplashFormClosing AndAlso m.mParent IsNot Nothing AndAlso Not m.mParent.IsDisposed Then m.mParent.Activate()
        End Sub

        ''' <summary>Hands a command to the splash form's ProcessCommand on the splash form's thread.</summary>
        Public Sub SendCommand(cmd As System.Enum, arg As Object)
            Dim s = TryCast(mForm, SplashScreen)
            If s Is Nothing Then Return
            Invoke(Sub() s.ProcessCommand(cmd, arg))
        End Sub

        Private Sub Invoke(action As Action)
            Dim f = mForm
            If f Is Nothing OrElse f.IsDisposed OrElse Not f.IsHandleCreated Then Return
            Try
                If Not f.InvokeRequired Then
                    action()
                    Return
                End If
                ' Waits only while the splash thread runs: a thread that has ended runs nothing more.
                Dim r = f.BeginInvoke(action)
                While Not r.AsyncWaitHandle.WaitOne(100)
                    If Not mThread.IsAlive Then Return
                End While
                f.EndInvoke(r)
            Catch ex As ObjectDisposedException
            End Try
        End Sub
    End Class

End Namespace
