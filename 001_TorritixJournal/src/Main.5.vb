' Handles part of the main ribbon window's behaviour. It drops the wait-screen counter and closes
' the splash once the last outstanding wait ends. It also makes ribbon items keep their normal
' images when disabled.
#Region "Imports"

Imports System.Threading

Imports Torritix.Journal.Common
Imports Torritix.Journal.Common.Forms
Imports Torritix.Journal.Dashboard
Imports Torritix.Journal.JournalRecord
Imports Torritix.Security.UI
Imports Torritix.Security.BLL
Imports Torritix.Customers.BLL
Imports Torritix.UpdateClient
Imports Torritix.Client
Imports Torritix.Common.BLL
Imports Torritix.Common
Imports Torritix.Utility
Imports Torritix.Logging

Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors

Imports CommonJournal.BLL
Imports CommonJournal.BLL.Enums
Imports CefSharp
#End Region

Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements iMDIParent, iMenuProvider, IMessageFilter

#Region "Public Methods"
    Public Sub HideWaitForm() Implements iMDIParent.HideWaitForm, IMainForm.HideWaitForm
        ' Calls from any thread not named "MainGUI" do nothing, leaving cursor and splash as they
        ' are.
        If Thread.CurrentThread.Name = "MainGUI" Then
            Cursor = Cursors.Default

            BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            If Torritix.Security.User.DepartmentId = 0 OrElse Torritix.AppConfig.Settings.Clinic.LoadWaitMessage <> 0 Then
                Dim activeForm As Form

                ' The count never goes below zero: two shows followed by three hides leave 0.
                If m_WaitFormCount > 0 Then m_WaitFormCount -= 1

                Cursor = Cursors.Default
                activeForm = Me.ActiveMdiChild
                If Not activeForm Is Nothing Then
                    activeForm.Cursor = Cursors.Default
                End If

                ' With DoNotHideWaitScreen set, the counter still drops but the splash stays open.
                If DoNotHideWaitScreen Then Exit Sub

                ' Layout resumes and the splash closes only when no waits remain; any exception
                ' while closing is swallowed.
                If m_WaitFormCount = 0 Then
                    Try
                        Me.ResumeLayout()
                        DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
                    Catch comEx As Exception

                    End Try

                End If
            End If
        End If
    End Sub
    Private Sub RibbonControl_EnabledChanged(sender As Object, e As EventArgs) Handles RibbonControl.EnabledChanged
        ' This tests the form's Enabled, not the ribbon's.
        If Me.Enabled Then
            For Each btn As DevExpress.XtraBars.BarItem In RibbonControl.Manager.Items
                With btn
                    ' Disabled items then show their normal images rather than greyed ones.
                    .GlyphDisabled = .Glyph
                    .LargeGlyphDisabled = .LargeGlyph
                End With
            Next
        End If
    End Sub
#End Region

End Class
