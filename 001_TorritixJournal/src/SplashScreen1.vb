' A DevExpress splash form that shows the current startup task and the application version. On
' load it makes pink the transparent colour, picks a country code and shows the assembly version,
' and each paint clips the window to a rounded rectangle. Callers then update it by passing
' SplashScreenCommand values with a text argument to ProcessCommand.
Imports System.Globalization
Imports DevExpress.XtraSplashScreen
Imports System.Runtime.InteropServices

Public Class SplashScreen1
    Inherits SplashScreen

#Region "Variables"

    Private Const cRegistryKeyPath As String = "Software\TorriTix\Clinic"
    Private mCountryCode As String = String.Empty

    ''' <summary>
    ''' Passed as cmd to ProcessCommand; SetProgress is accepted but changes nothing on the form.
    ''' </summary>
    Public Enum SplashScreenCommand
        UpdateTaskTitle
        UpdateVersion
        UpdateBuild
        SetProgress
    End Enum

#End Region

#Region "Win32"

    <StructLayout(LayoutKind.Sequential)>
    Public Structure HRGN__
        Dim unused As Integer
    End Structure

    <DllImport("gdi32.dll")>
    Public Shared Function CreateRoundRectRgn(ByVal x1 As Integer,
                                              ByVal y1 As Integer,
                                              ByVal x2 As Integer,
                                              ByVal y2 As Integer,
                                              ByVal w As Integer,
                                              ByVal h As Integer) As IntPtr
    End Function

    <DllImport("gdi32.dll")>
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function


#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Methods"
    Public Overrides Sub ProcessCommand(ByVal cmd As System.Enum, ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
        ' The cast assumes cmd is a SplashScreenCommand; UpdateVersion and UpdateBuild both write
        ' the same label, so the last one sent is what shows.
        Dim c As SplashScreenCommand = cmd
        If c = SplashScreenCommand.SetProgress Then
        ElseIf c = SplashScreenCommand.UpdateTaskTitle Then
            ' arg must not be Nothing here, since ToString is called on it.
            SetProgressSubject(arg.ToString)
        ElseIf c = SplashScreenCommand.UpdateVersion Then
            SetVersion(arg.ToString)
        ElseIf c = SplashScreenCommand.UpdateBuild Then
            SetVersion(arg.ToString)
        End If
        Me.Refresh()
    End Sub

    Private Sub SetProgressSubject(ByVal pText As String)
        labelControlTask.Text = pText
    End Sub

    Private Sub SetVersion(ByVal pBuild As String)
        SmoothLabelBuild.Text = pBuild
    End Sub

#End Region

#Region "Handlers"

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BackColor = Color.Pink
        ' With the transparency key equal to the back colour, uncovered background areas are drawn
        ' see-through.
        Me.TransparencyKey = Color.Pink
        SetCountryCode()
        SetVersion(My.Application.Info.Version.ToString)
    End Sub

    Private Sub SplashScreen1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim region1 As IntPtr
        Try
            ' The region is rebuilt on every paint, so it follows the form's current size, with 9
            ' by 9 pixel corner ellipses.
            region1 = CreateRoundRectRgn(0, 0, Me.Width, Me.Height, 9, 9) 'make rounded region
        Catch ex As EntryPointNotFoundException
            ' No GDI regions (Mono maps gdi32 to libgdiplus): the window stays rectangular.
            Return
        End Try
        Me.Region = System.Drawing.Region.FromHrgn(region1)
        ' The Region keeps its own copy, so the GDI handle is freed here rather than leaking one
        ' per paint.
        DeleteObject(region1)
    End Sub

    Private Sub SetCountryCode()
        If String.IsNullOrEmpty(My.Settings.Country) Then
            ' A saved setting wins; otherwise a Swedish culture gives "SVE" and so "se", and any
            ' unlisted language falls back to "no".
            Select Case CultureInfo.CurrentCulture.ThreeLetterWindowsLanguageName
                Case "NOR"
                    mCountryCode = "no"
                Case "SVE"
                    mCountryCode = "se"
                Case "DAN"
                    mCountryCode = "dk"
                Case Else
                    mCountryCode = "no"
            End Select
        Else
            mCountryCode = My.Settings.Country
        End If
    End Sub


#End Region

End Class
