' Partial definition of the main ribbon MDI parent form, which also acts as menu provider and
' application-wide message filter. The constructor sets up the connection, builds the designer
' controls, registers the form as a message filter and sizes it to the primary screen's working
' area. SetVisibleCore holds back the first show until the splash operations have run, then
' maximizes the form and closes the splash screen. The interface properties pass through to the
' ribbon, the shutdown flag, the authorization object and the handler.
#Region "Imports"
Imports Torritix.AppConfig.Enums
Imports Torritix.Browser
Imports Torritix.Common.Bll
Imports Torritix.Common.DevTypes
Imports Torritix.Common.Resources
Imports Torritix.Communication.Oyatel
Imports Torritix.Controls
Imports Torritix.Interop
Imports Torritix.Logging
Imports Torritix.PomCommon
Imports Torritix.Practice.Utility
Imports Torritix.Security
Imports Torritix.Security.UI
Imports Torritix.Utility
Imports Torritix.YellowPages
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports Torritix.Ovula
Imports System.ComponentModel
#End Region

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements iMDIParent, iMenuProvider, IMessageFilter

    Protected WithEvents mPopupMenuLogin As DevExpress.XtraBars.PopupMenu


#Region "Properties"

    Private WithEvents m_MainHandler As iMDIParentHandler = New MainHandler
    Private Property IsLoggingout As Boolean = False ' Locks the event loading with mdichildren activate - logout problem
    Private m_LayoutsLoaded As Boolean = False ' Load layouts once only

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs one extended-style bit into the base parameters, so styles set by the base form
            ' are kept rather than replaced.
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    Public Property RibbonMain As DevExpress.XtraBars.Ribbon.RibbonControl Implements Torritix.Common.Bll.iMDIParent.RibbonMain
        Get
            Return Me.RibbonControl
        End Get
        Set(ByVal value As DevExpress.XtraBars.Ribbon.RibbonControl)
            Me.RibbonControl = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the systemShutdown field, so the interface flag and the field always hold
    ''' the same value.
    ''' </summary>
    Public Property IsShuttingDown As Boolean Implements Torritix.Common.Bll.iMDIParent.IsShuttingDown
        Get
            Return Me.systemShutdown
        End Get
        Set(ByVal value As Boolean)
            Me.systemShutdown = value
        End Set
    End Property
    Public ReadOnly Property OyatelAuthorization As Authorize Implements Common.Bll.iMDIParent.OyatelAuthorization
        Get
            Return o_authorize
        End Get
    End Property

    Public Property UseQuickSearchService As Boolean

    Public Property IsRefreshingMdiWindow As Boolean = False Implements Torritix.Common.Bll.iMDIParent.IsRefreshingMdiWindow

    Public Property DoNotHideWaitScreen As Boolean = False
    Public Property LoyaltyProvider As LoyaltyProvider
    ''' <summary>
    ''' Builds the caption from the localized label, the value and " ms" (250 gives "label: 250 ms")
    ''' and shows the item. Any exception is swallowed, so a failed status update never reaches the
    ''' caller.
    ''' </summary>
    Public Sub SetFormLoadSpeed(pLapsedSeconds As Long)
        Try
            Me.BarStaticItemTimeToOpenForm.Caption = StringsRes.FormLoadSpeed + ": " + pLapsedSeconds.ToString + " ms"
            Me.BarStaticItemTimeToOpenForm.Visibility = BarItemVisibility.Always
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' We need this function to know when the form has been completely drawn to make that 
    ''' some default controls that in the design would be hidden to be visible
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetVisibleCore(value As Boolean)
        Try
            ' AllowShowDisplay is set to True before Visible is toggled. The toggle calls back
            ' into this method, and that call then takes the Else branch, so the splash operations
            ' run only once.
            If Not AllowShowDisplay Then
                ' Set control's visibility to value so the code 
                ' that follows this line will not run twice.
                Call Me.RunSplashOperations()

                Me.AllowShowDisplay = True
                MyBase.WindowState = FormWindowState.Maximized
                Me.Visible = Not Me.Visible
                MyBase.SetVisibleCore(Me.AllowShowDisplay)
                ' The splash screen closes only after the base method has shown the form.
                Call DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            Else
                MyBase.SetVisibleCore(value)
            End If
        Catch ex As ObjectDisposedException

        End Try
    End Sub


    Public ReadOnly Property MainHandler As iMDIParentHandler Implements iMDIParent.MainHandler
        Get
            Return m_MainHandler
        End Get
    End Property

#End Region


#Region "Constructors"
    Public Sub New()
        MyBase.New()
        Call SetConnection()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' From here on, the application's messages go through this form's IMessageFilter
        ' implementation.
        Application.AddMessageFilter(Me)
        Me.Location = New Point(0, 0)
        Me.Size = Screen.PrimaryScreen.WorkingArea.Size
    End Sub

    Private Sub LoadUserSettings()
        If Not m_LayoutsLoaded Then
            ' Does nothing while no user is set (UserId 0), so layouts can be applied on a later
            ' call.
            If Torritix.Security.User.UserId <> 0 Then
                Try
                    Torritix.Security.User.Layouts.ApplyUserSettings(Me, Me.WindowState)
                    ' The flag is set only after ApplyUserSettings returns. If that call throws,
                    ' the Finally block has no Catch, so the exception propagates and a later call
                    ' retries.
                    m_LayoutsLoaded = True
                Finally

                End Try
            End If
        End If
    End Sub

    Private Sub Main_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try

            ' check if any modal movment restriced window is open
            ' if so activate it
            For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
                If i < 0 Then Exit For
                Dim lForm As Form = My.Application.OpenForms(i)
                If TypeOf lForm Is MovementRestrictedForm AndAlso lForm.Modal Then
                    DirectCast(lForm, MovementRestrictedForm).Activate()

                End If
            Next
        Catch

        End Try
    End Sub


#End Region



End Class
